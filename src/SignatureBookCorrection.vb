' Registers a person into the elector register (選挙人台帳) and the signature book (署名簿情報); the
' confirmation prompt describes this person as a non-resident. The constructor receives the kana
' name and birth date. Form_Load fills the counting-district combo, and Form_Shown resets the
' screen and shows the passed values. BtnUpdate_Click validates the input and asks for
' confirmation. getSqlArray then derives the district code, the next personal and line numbers and
' the execution day, and refuses a book/line already in use. canSqlCommand runs the two INSERTs
' inside a transaction. mIsEdit is shared by all the change handlers; clear and close ask before
' discarding edits while it is True.
Option Compare Text

Imports System.Data.Common

Public Class 署名簿_補正登録

#Region "メンバー変数"

    ''' <summary>
    ''' These four are filled only after canSqlCommand reports success. ResultBook and ResultPage
    ''' are always "999", and ResultLine is mLineNum converted to text.
    ''' </summary>
    Public ResultTok As String          '登録が終了した時の投票区コードを格納（被返却）
    Public ResultBook As String         '登録が終了した時の簿冊番号を格納（被返却）
    Public ResultPage As String         '登録が終了した時の頁番号を格納（被返却）
    Public ResultLine As String         '登録が終了した時の行番号を格納（被返却）

    ''' <summary>
    ''' Holds the trimmed constructor argument, copied into TxtKanaName in Form_Shown because
    ''' initialize empties that box first.
    ''' </summary>
    Private mKanaName As String         'カナ氏名（被渡し）
    Private mBirthDay As String         '生年月日（被渡し）
    ''' <summary>
    ''' Set by getPersonalNum to MAX(個人番号)+1 over the whole register, or 1 when the register is
    ''' empty.
    ''' </summary>
    Private mPersonalNum As Long        '個人番号
    ''' <summary>
    ''' Set by getExecuteDay from the first row of 選挙情報 and written into both INSERTs.
    ''' </summary>
    Private mExecuteDay As DateTime     '執行日
    ''' <summary>
    ''' Derived in getSqlArray. It is "999" when cb_kai is hidden; otherwise it is the last
    ''' character of the selected counting-district item followed by "99".
    ''' </summary>
    Private mTokNum As String           '登録する人の投票区コードを格納
    ''' <summary>
    ''' Set by getPersonalNum to the next free line number within mTokNum, and used as [行番号] of the
    ''' register row.
    ''' </summary>
    Private mLineNum As Integer         '登録する場所の行番号を格納
    ''' <summary>
    ''' Set True by every change handler below and reset by clearControls, initialize,
    ''' BtnClear_Click and the end of BtnUpdate_Click; BtnClear_Click and Form_FormClosing ask
    ''' before discarding while it is True.
    ''' </summary>
    Private mIsEdit As Boolean          '編集中か否か

#End Region

#Region "イベント"
    ''' <summary>
    ''' Both arguments are trimmed instance strings, so neither may be Nothing.
    ''' </summary>
    Sub New(ByRef wKanaName As String, ByRef wBirthDay As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.KeyPreview = True    'Form_KeyDown で Enter を受けるため
        mKanaName = wKanaName.Trim()
        mBirthDay = wBirthDay.Trim()

    End Sub

    '初期処理
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As DataTable = Nothing
        Dim cDefMado As String


        ' The form stays disabled with a wait cursor from here until Form_Shown re-enables it,
        ' including when the early Return below is taken.
        Me.InitializeErrorBox(Me, AppGlobal.System)

        '---------------------------------
        'コントロールにデータをセットする
        '---------------------------------
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        Me.UseWaitCursor = True

        Dim sqlStr As String = "select * from [行政区情報]"
        dt = DB.GetDataTable(sqlStr)
        ' cb_kai and its labels become visible only when 行政区情報 has rows. Its visibility later
        ' decides whether a district must be chosen and how mTokNum is built.
        If dt.Rows.Count > 0 Then


            dt.Clear()
            ' The terminal's computer name is mapped by iClass to a window code, and that code to
            ' the counting districts listed in the combo.
            cDefMado = iClass.ConvPC_Mado(Terminal.ComputerName)
            dt = iClass.ConvMado_Kai(cDefMado)

            If dt.Rows.Count < 1 Then
                Return
            End If

            Dim i As Integer
            For i = 0 To dt.Rows.Count - 1
                ' Each item is the district name, 50 spaces, then the last digit of its code.
                ' getSqlArray reads that digit back with Right(…, 1); for example, code "12" ends
                ' the item with "2" and gives mTokNum "299".
                cb_kai.Items.Add(Convert.ToString(dt.Rows(i)("開票区名")) & Space(50) & Microsoft.VisualBasic.Right(Convert.ToString(dt.Rows(i)("開票区コード")), 1))
            Next

            ' A single district is preselected. With several, nothing is selected, so
            ' BtnUpdate_Click forces the user to pick one.
            If cb_kai.Items.Count = 1 Then
                cb_kai.SelectedIndex = 0
            Else
                cb_kai.SelectedIndex = -1
            End If

            Label7.Visible = True
            Label8.Visible = True
            cb_kai.Visible = True

        End If

    End Sub

    '初期処理２
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        '-----------------
        '初期処理
        '-----------------
        Me.initialize()

        ' Setting these texts raises TextChanged. If either value is non-empty, mIsEdit is
        ' therefore True once the form is usable, even though initialize reset it.
        TxtKanaName.Text = mKanaName
        TxtBirthDay.Text = mBirthDay

        '---------------------------------
        'コントロールにデータをセットする
        '---------------------------------
        Me.UseWaitCursor = False
        Me.Cursor = Cursors.Default
        Me.Enabled = True

    End Sub

    'キー操作
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Enter moves focus forward and Shift+Enter moves it backward; Ctrl+Enter is left to the
        ' focused control.
        If e.KeyCode = Keys.Enter AndAlso Not e.Control Then
            '次のコントロールへ移動
            Me.SelectNextControl(Me.ActiveControl, Not e.Shift, True, True, True)
        End If

    End Sub

    '画面情報クリア処理
    Private Sub clearControls()

        ' Both combos lose their items, not just their selection. Every caller must therefore
        ' re-add the sex codes and reload CmbCheck afterwards, as initialize and BtnClear_Click
        ' do.
        TxtBook.Text = String.Empty
        TxtPage.Text = String.Empty
        TxtLine.Text = String.Empty
        CmbSex.Items.Clear()
        TxtKanaName.Text = String.Empty
        TxtKanji.Text = String.Empty
        TxtBirthDay.Text = String.Empty
        TxtAddressOne.Text = String.Empty
        TxtAddressTwo.Text = String.Empty
        CmbCheck.Items.Clear()
        TxtSignDay.Text = String.Empty

        mIsEdit = False

    End Sub

    '初期処理
    Private Sub initialize()

        '画面クリア
        Me.clearControls()

        'イメージ設定
        Me.InitializeImage("署名簿BG")

        '現在日付の取得
        Me.getNowDateTime()

        'ComboBoxの項目追加
        CmbSex.Items.Add(New CodeItemString("‐", "0"))
        ' The selected item's Code ("0", "1" or "2") is written unquoted into [性別] by getSqlArray.
        ' The dash at index 0 is the default.
        CmbSex.Items.Add(New CodeItemString("男", "1"))
        CmbSex.Items.Add(New CodeItemString("女", "2"))
        CmbSex.SelectedIndex = 0

        ' 照合情報の取得
        getMasterCheck()
        ' The SelectedIndex changes above and in getMasterCheck raise the change handlers, so the
        ' flag must be cleared after them.
        mIsEdit = False     '既定の選択は編集ではない

    End Sub

    '登録処理
    Private Sub BtnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpdate.Click
        Dim canUpdate As Boolean = True     '登録の可否を格納
        Dim message As String = String.Empty        'メッセージ
        Dim messageLast As Char             '最終文字
        Dim SqlArray As ArrayList

        '未入力項目チェック
        If CmbCheck.SelectedIndex = -1 Then          '照合事由
            ' Each missing item is prepended, so the message lists them in reverse check order,
            ' and focus ends on the first item named. For example, if the kanji name and line are
            ' empty, focus goes to TxtKanji.
            message = "照合事由" & message
            CmbCheck.Focus()
        End If
        If TxtKanaName.Text.Trim.Equals("") Then     'カナ氏名
            message = "カナ氏名・" & message
            TxtKanaName.Focus()
        End If
        If TxtLine.Text.Trim.Equals("") Then         '行番号
            message = "行番号・" & message
            TxtLine.Focus()
        End If
        If TxtBook.Text.Trim.Equals("") Then         '簿冊番号
            message = "簿冊番号・" & message
            TxtBook.Focus()
        End If
        If TxtKanji.Text.Trim.Equals("") Then        '漢字氏名
            message = "漢字氏名・" & message
            TxtKanji.Focus()
        End If

        If message.Length > 0 Then
            ' Only the 照合事由 entry has no trailing "・". Any other last item leaves one to strip;
            ' for example, "漢字氏名・行番号・" becomes "漢字氏名・行番号".
            messageLast = message(message.Length - 1)
            If messageLast.Equals("・"c) Then
                message = message.Substring(0, message.Length - 1)
            End If
            Msg.Show(Me, MessageID.ACCEPTINF項目未入力, message)
            Exit Sub
        End If


        '簿冊番号・行番号のチェック
        Dim bookNum As Integer
        Dim lineNum As Integer
        ' The parsed values are not reused. getSqlArray and isUseData call Integer.Parse on the
        ' same trimmed texts, and these two checks keep those calls from throwing.
        If Not Integer.TryParse(TxtBook.Text.Trim(), bookNum) Then
            Me.ShowInformationBox(Me, "簿冊番号を正しく入力してください。")
            TxtBook.Focus()
            Exit Sub
        End If
        If Not Integer.TryParse(TxtLine.Text.Trim(), lineNum) Then
            Me.ShowInformationBox(Me, "行番号を正しく入力してください。")
            TxtLine.Focus()
            Exit Sub
        End If

        '誕生日のチェック
        If TxtBirthDay.Text.Length > 0 Then
            ' An empty birth date passes, and getSqlArray then writes Integer.MinValue into
            ' [生年月日].
            If Not Format.TryParseDate(TxtBirthDay.Text, DateTime.MinValue) Then
                Me.ShowInformationBox(Me, "生年月日を正しく入力してください。")
                TxtBirthDay.Focus()
                Exit Sub
            End If
        End If

        '署名日の確認
        If TxtSignDay.Text.Length > 0 Then
            ' An empty signing date passes, and getSqlArray then writes GetSqlDayValue of a
            ' default Date. A non-empty one is converted there with CType(…, Date).
            If Not Format.TryParseDate(TxtSignDay.Text, DateTime.MinValue) Then
                Me.ShowInformationBox(Me, "署名記入日を正しく入力してください。")
                TxtSignDay.Focus()
                Exit Sub
            End If
        End If

        ' 半角のチェック
        If Not iClass.Check半角(TxtKanaName.Text) Then
            ShowInformationBox(Me, "「カナ氏名」欄は半角文字を入力して下さい。")
            TxtKanaName.Focus()
            Exit Sub
        End If

        ' A district is required only when Form_Load made the combo visible.
        If cb_kai.Visible = True AndAlso cb_kai.SelectedIndex = -1 Then
            ShowInformationBox(Me, "【開票区】を指定して下さい。")
            cb_kai.Focus()
            Exit Sub
        End If

        ' メッセージ確認
        canUpdate = ShowQuestionBox(Me, "住民でない者の登録を行います。↓宜しいですか？", True)
        If Not canUpdate Then
            Exit Sub
        End If

        SqlArray = New ArrayList()
        SqlArray = Me.getSqlArray()

        '更新処理
        If SqlArray.Count > 0 Then
            canUpdate = canSqlCommand(SqlArray)
        ElseIf SqlArray.Count.Equals(0) Then
            ' An empty list means getSqlArray stopped early and already showed its own message or
            ' error. Nothing is executed, and the Result fields keep their previous values.
            Exit Sub
        End If

        'アップデートしたら
        If canUpdate Then
            Me.ShowInformationBox(Me, "登録が完了しました。")   ' 確認画面等で使用するメッセージも
        End If

        '登録できた時だけ返します
        If canUpdate Then
            Me.ResultTok = mTokNum
            Me.ResultBook = "999"
            Me.ResultPage = "999"
            Me.ResultLine = mLineNum
        End If


        ' This line is reached after every confirmed attempt, and it also undoes the flag raised
        ' when getSqlArray rewrites TxtBirthDay.
        mIsEdit = False

    End Sub

    'クリアボタン
    Private Sub BtnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClear.Click

        Dim canClear As Boolean

        ' The user is asked only when something changed since the last clear or registration;
        ' declining leaves the screen untouched.
        If mIsEdit Then
            canClear = ShowQuestionBox(Me, "編集中の情報を保存せずに画面をクリアしますか？", False)
            If Not canClear Then
                Return
            End If
        End If

        ' The same refill as initialize, but the background image and the current date are not
        ' reloaded.
        Me.clearControls()

        'ComboBoxの項目追加
        CmbSex.Items.Add(New CodeItemString("‐", "0"))
        CmbSex.Items.Add(New CodeItemString("男", "1"))
        CmbSex.Items.Add(New CodeItemString("女", "2"))
        CmbSex.SelectedIndex = 0

        '照合の取得
        Me.getMasterCheck()
        mIsEdit = False     '既定の選択は編集ではない

    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim canClose As Boolean

        ' Cancelling the close keeps the form open with its edits intact; with no edits the form
        ' closes without asking.
        If mIsEdit Then
            canClose = ShowQuestionBox(Me, "編集中の情報を保存せずに画面を閉じますか？", False)
            If Not canClose Then
                e.Cancel = True
            End If
        End If

    End Sub

    '閉じるボタン
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub

    '署名記入日動きフォーカス
    Private Sub TxtSignDay_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSignDay.LostFocus

        If TxtSignDay.Text.Length > 0 Then
            ' A four-digit month-day entry is replaced by the nearest real date before formatting.
            ' For example, typing an early-January day in late December resolves to next January
            ' rather than to a date almost a year back.
            TxtSignDay.Text = Format.ActionDateControlLostFocus(getNearDate(TxtSignDay.Text))
        End If

    End Sub

#End Region

#Region "テキスト・コンボ変更時イベント"
    ''' <summary>
    ''' Every input control has a handler like this one, so any change to text or selection marks
    ''' the screen as edited.
    ''' </summary>
    Private Sub TxtBook_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBook.TextChanged
        mIsEdit = True
    End Sub
    Private Sub TxtPage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPage.TextChanged
        mIsEdit = True
    End Sub
    Private Sub TxtLine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtLine.TextChanged
        mIsEdit = True
    End Sub
    Private Sub CmbSex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSex.SelectedIndexChanged
        mIsEdit = True
    End Sub
    Private Sub TxtKanaName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKanaName.TextChanged
        mIsEdit = True
    End Sub
    Private Sub TxtKanji_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKanji.TextChanged
        mIsEdit = True
    End Sub
    Private Sub TxtBirthDay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBirthDay.TextChanged
        mIsEdit = True
    End Sub
    Private Sub TxtAddressOne_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAddressOne.TextChanged
        mIsEdit = True
    End Sub
    Private Sub TxtAddressTwo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtAddressTwo.TextChanged
        mIsEdit = True
    End Sub
    Private Sub CmbCheck_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCheck.SelectedIndexChanged
        mIsEdit = True
    End Sub
    Private Sub TxtSignDay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSignDay.TextChanged
        mIsEdit = True
    End Sub

#End Region

#Region "データ処理"
    ''' <summary>
    ''' データを引き出す際に使用します。
    ''' </summary>
    ''' <param name="wSqlStr">実行したいSQL文</param>
    ''' <param name="ErrorMessage">失敗した時のエラーメッセージ</param>
    ''' <returns> 取得した内容を返します。失敗した時にはNothingです。    </returns>
    ''' <remarks>基本的にはこれを使ってデータテーブルを取得します。</remarks>
    Private Function getTableData(ByRef wSqlStr As String, ByRef ErrorMessage As String) As DataTable

        Dim _dt As DataTable = Nothing

        ' Nothing is returned when no database object exists or it is not created; callers treat
        ' Nothing as failure.
        If DB Is Nothing Then
            Return _dt
        ElseIf Not DB.IsCreated Then
            Return _dt
        End If

        Try

            _dt = DB.GetDataTable(wSqlStr)

        Catch exSQL As Exception

            ' The error box receives the SQL text, and the method still returns normally with
            ' Nothing.
            ShowErrorBox(User, ErrorMessage, exSQL, wSqlStr)

            If _dt IsNot Nothing Then
                _dt.Dispose()
                _dt = Nothing
            End If

        End Try

        Return _dt

    End Function

    ''' <summary>
    ''' SQL文を実行し、データの更新が行われたか否かを確認します
    ''' </summary>
    ''' <param name="wSqlArray">SQL文が入った配列</param>
    ''' <returns>更新が行われればTrueです。</returns>
    ''' <remarks></remarks>
    Private Function canSqlCommand(ByRef wSqlArray As ArrayList) As Boolean

        ' The method starts optimistic and turns False on the first statement that does not affect
        ' exactly one row, on any exception, or on a failed commit or rollback.
        Dim canUpdate As Boolean        ' 更新されたか否か
        Dim dc As DbCommand() = Nothing
        Dim trans As DbTransaction() = Nothing

        canUpdate = True

        Try

            DB.OpenConnection(False)

            '1つにトランザクション処理としてまとめる
            trans = DB.GetDataTransaction(IsolationLevel.Serializable)
            ' DB hands out matching arrays of transactions and commands, paired by index. Each
            ' command is bound to its transaction below.
            dc = DB.GetDataCommand()


            For i = 0 To trans.Length - 1
                dc(i).Transaction = trans(i)
            Next

            'SQL分をクエリ
            For r = 0 To trans.Length - 1
                ' Every statement runs on every command in list order. With getSqlArray's list,
                ' the register INSERT precedes the signature-book INSERT.
                For i = 0 To wSqlArray.Count - 1
                    dc(r).CommandText = wSqlArray(i)
                    Dim ret As Integer = dc(r).ExecuteNonQuery()
                    ' An INSERT reporting 0 rows, or more than 1, counts as failure. It stops both
                    ' loops, so the remaining statements are skipped and everything is rolled back
                    ' below.
                    canUpdate = ret = 1
                    If Not canUpdate Then
                        ShowErrorBox(User, "データの登録ができませんでした。", Nothing, dc(r))
                        Exit For
                    End If
                Next
                If Not canUpdate Then Exit For
            Next

        Catch ex As MessageDialogErrorException
            ShowErrorBox(User, "データの登録中にエラーが発生しました。", ex)
            canUpdate = False
        Catch ex As Exception
            ShowErrorBox(User, "データの登録中にエラーが発生しました。", ex)
            canUpdate = False
        End Try

        ' Commit or rollback sits in its own Try, so a failure while finishing the transaction is
        ' reported and still makes the method return False.
        Try

            If trans IsNot Nothing Then
                For i = 0 To trans.Length - 1
                    If canUpdate Then
                        trans(i).Commit()
                    Else
                        trans(i).Rollback()
                    End If
                Next
            End If

        Catch ex As Exception
            ShowErrorBox(User, "更新処理中にエラーが発生しました。", ex)
            canUpdate = False
        End Try

        If DB.IsOpened Then
            DB.CloseConnection(False)
        End If

        'コマンドのリソースを開放
        If dc IsNot Nothing Then
            ' Commands and transactions are disposed after the connection is closed, whatever the
            ' outcome.
            For i = 0 To dc.Length - 1
                dc(i).Dispose()
                dc(i) = Nothing
            Next
            dc = Nothing
        End If
        If trans IsNot Nothing Then
            For i = 0 To trans.Length - 1
                trans(i).Dispose()
                trans(i) = Nothing
            Next
            trans = Nothing
        End If

        Return canUpdate

    End Function

    ''' <summary>
    '''     照合フラグの取得をします。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getMasterCheck()

        ' Only codes above zero are listed, in code order. Each item shows CodeS and keeps CodeI
        ' as its Code, which getSqlArray writes into [照合].
        Dim sSql As String = "SELECT CodeI,CodeS FROM 照合マスタ WHERE CodeI > 0 ORDER BY CodeI"
        Dim dt As DataTable = Nothing
        dt = getTableData(sSql, "照合情報取得中にエラーが発生しました。")
        ' On a query error the combo stays empty, so the 照合事由 check in BtnUpdate_Click can never
        ' pass.
        If dt Is Nothing Then Return

        For i = 0 To dt.Rows.Count - 1
            CmbCheck.Items.Add(New CodeItemString("" & GetString(dt.Rows(i)("CodeS")) & "", "" & GetString(dt.Rows(i)("CodeI")) & ""))
            ' The row named "未登録" becomes the default. Without such a row nothing is selected, and
            ' the user must choose.
            If GetString(dt.Rows(i)("CodeS")).Equals("未登録") Then
                CmbCheck.SelectedIndex = i
            End If
        Next

    End Sub

    '入力された日付を現在日付から一番近い日付に変換する
    Private Function getNearDate(ByRef wStrDate As String) As String

        ' Only a strict MMdd entry is converted. Anything else, including a full date, fails
        ' ParseExact and is returned unchanged for the caller to format.
        Dim WorkDate As DateTime        '物理日付

        '入力された月日をDATE型に変換
        Try
            WorkDate = DateTime.ParseExact(wStrDate, "MMdd", Nothing)
        Catch ex As Exception
            Return wStrDate
        End Try

        ' The same month and day one year back and one year ahead are the two other candidates.
        Dim PrevYear As DateTime = getTimeDate(WorkDate, -1)
        Dim NextYear As DateTime = getTimeDate(WorkDate, 1)

        '現在日時との差分を抽出
        Dim diffInput As Long = DateDiff(DateInterval.Day, CType(Me.NowDateTime.ToString("yyyy/MM/dd"), DateTime), WorkDate)
        Dim diffPrev As Long = DateDiff(DateInterval.Day, CType(Me.NowDateTime.ToString("yyyy/MM/dd"), DateTime), PrevYear)
        Dim diffNext As Long = DateDiff(DateInterval.Day, CType(Me.NowDateTime.ToString("yyyy/MM/dd"), DateTime), NextYear)

        '抽出できた場合
        Dim wStr As Char = diffInput.ToString()(0)
        ' A leading minus sign marks a negative difference, which is flipped so each candidate
        ' holds its absolute distance from today.
        If wStr.Equals("-"c) Then
            diffInput *= -1
        End If

        wStr = diffPrev.ToString()(0)
        If wStr.Equals("-"c) Then
            diffPrev *= -1
        End If

        wStr = diffNext.ToString()(0)
        If wStr.Equals("-"c) Then
            diffNext *= -1
        End If

        '比較用の配列をクリア
        Dim diffList As New ArrayList()
        Dim dateList As New ArrayList()

        '現在日時との差分をそれぞれ格納
        diffList.Add(diffInput)
        diffList.Add(diffPrev)
        diffList.Add(diffNext)

        'CodeItemStringに差分と日付を格納
        dateList.Add(New CodeItemString("" & WorkDate & "", "" & diffInput & ""))
        dateList.Add(New CodeItemString("" & PrevYear & "", "" & diffPrev & ""))
        dateList.Add(New CodeItemString("" & NextYear & "", "" & diffNext & ""))

        'インデックスを一つずつ増やして一番近い日付を返す
        For i As Long = 0 To 365
            If diffList.IndexOf(i) >= 0 Then
                ' The returned text is the DateTime converted to a string, which
                ' Format.ActionDateControlLostFocus then formats for display.
                wStrDate = CType(dateList(diffList.IndexOf(i)), CodeItemString).Text
                Exit For
            End If
        Next

        Return wStrDate

    End Function

    '入力された日付を何年後の日付に変換する
    Private Function getTimeDate(ByRef wInputDay As DateTime, ByRef wDiffYear As Integer) As DateTime

        Dim NextDate As DateTime

        NextDate = wInputDay.AddYears(wDiffYear)

        Return NextDate

    End Function

    '現在日付を取得
    Private Sub getNowDateTime()

        ' Without a database object, NowDateTime keeps its earlier value.
        If DB Is Nothing Then
            Return
        End If

        Dim ex As MessageDialogErrorException = Nothing
        Me.SaveSystemTime = DateTime.Now
        ' The local clock is the default. On SQL Server it is replaced by the server's time read
        ' through SENCOM.
        Me.NowDateTime = SaveSystemTime

        Dim sql As String = String.Empty
        Dim dt As DataTable = Nothing

        If (DB.Kind = DatabaseKind.SqlServer) Then
            sql = "SELECT TOP 1 " & DB.GetServerNowSql() & " AS [現在日時] FROM SENCOM;"
            Try
                dt = DB.GetDataTable(sql)
                If dt.Rows.Count > 0 Then
                    Me.NowDateTime = GetDate(dt.Rows(0)("現在日時"))
                    ' SaveSystemTime records the local time at the moment the server time was
                    ' taken.
                    SaveSystemTime = DateTime.Now
                End If
                sql = String.Empty
                Return
            Catch mex As MessageDialogErrorException
                ' Errors are only stored in ex and not shown, leaving NowDateTime at the local
                ' clock value.
                ex = mex
                Return
            Catch e As Exception
                ex = New ExceptionDbSelect(e.Message, e)
                Return
            Finally
                If dt IsNot Nothing Then
                    dt.Dispose()
                    dt = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 登録、確認のためのSQLリストを作成する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getSqlArray() As ArrayList

        ' Steps run in order: district code, new numbers, collision check, execution day, then the
        ' two INSERTs. Every early exit returns an empty list, which BtnUpdate_Click treats as "do
        ' nothing".
        Dim SqlArray As New ArrayList
        Dim strSql As String
        Dim birthDay As DateTime
        Dim strParam As String
        Dim signDay As DateTime


        If cb_kai.Visible = False Then
            mTokNum = "999"
        Else
            mTokNum = Microsoft.VisualBasic.Right(Convert.ToString(cb_kai.SelectedItem), 1) & "99"
        End If

        '個人番号の取得
        If Not getPersonalNum(mTokNum) Then
            ' isUseData needs mTokNum and mLineNum, so the numbers must be generated first.
            Return SqlArray
        End If

        '入力されたデータが存在しない時にのみ実行（投票区コード・行番号が決まってから）
        If Me.isUseData() Then

            '警告メッセージ
            If TxtPage.Visible Then
                Me.ShowInformationBox(Me, "入力された簿冊番号・頁番号・行番号はすでに使用されています。")
            Else
                Me.ShowInformationBox(Me, "入力された簿冊番号・行番号はすでに使用されています。")
            End If

            Return SqlArray
        End If

        '執行日の取得
        If Not getExecuteDay() Then
            Return SqlArray
        End If

        'データ登録
        strSql = "INSERT INTO 選挙人台帳([個人番号],[名簿区分],[執行日],[投票区コード]"
        ' Book and page columns are included only when configured, always with the value 999. This
        ' matches the filters in getPersonalNum and isUseData.
        If Not AppGlobal.System.AcceptTextBook = Nothing Then
            strSql &= ",[簿冊番号]"
        End If
        If Not AppGlobal.System.AcceptTextPage = Nothing Then
            strSql &= ",[頁番号]"
        End If
        strSql &= ",[行番号]"
        strSql &= ",[性別]"
        strSql &= ",[カナ氏名]"
        strSql &= ",[漢字氏名]"
        strSql &= ",[生年月日]"
        strSql &= ",[現住所１]"
        strSql &= ",[現住所２]"
        strSql &= ",[UpdateTime],[UpdateUser])"
        ' The numeric fields are concatenated unquoted; text fields double their single quotes
        ' before being enclosed.
        strSql &= "VALUES(" & Me.mPersonalNum & ",'" & AppGlobal.System.SystemData & "'," & GetSqlDayValue(Me.mExecuteDay)
        strSql &= ",'" & Me.mTokNum & "'"
        If Not AppGlobal.System.AcceptTextBook = Nothing Then
            strSql &= ",999"
        End If
        If Not AppGlobal.System.AcceptTextPage = Nothing Then
            strSql &= ",999"
        End If
        strSql &= "," & Me.mLineNum & ""
        strSql &= "," & CType(Me.CmbSex.SelectedItem(), CodeItemString).Code & ""
        strSql &= ",'" & TxtKanaName.Text.Replace("'", "''") & "'"
        ' A blank kanji name is stored as a single full-width space instead of an empty string.
        If TxtKanji.Text.Trim.Equals("") Then
            strSql &= ",'　'"
        Else
            strSql &= ",'" & TxtKanji.Text.Replace("'", "''") & "'"
        End If
        If TxtBirthDay.Text.Trim.Equals("") Then
            strSql &= "," & Integer.MinValue & ""
        Else
            ' TryParseDate normalizes strParam, which is written back into the box; the date is
            ' stored as an eight-digit yyyyMMdd number.
            birthDay = DateTime.MinValue
            strParam = TxtBirthDay.Text
            Format.TryParseDate(strParam, birthDay)
            TxtBirthDay.Text = strParam
            strSql &= "," & birthDay.ToString("yyyyMMdd") & ""
        End If
        ' A blank first address becomes an empty string, while a blank second address becomes
        ' NULL.
        If TxtAddressOne.Text.Trim.Equals("") Then
            strSql &= ",'" & String.Empty & "'"
        Else
            strSql &= ",'" & TxtAddressOne.Text.Replace("'", "''") & "'"
        End If
        If TxtAddressTwo.Text.Trim.Equals("") Then
            strSql &= ",NULL"
        Else
            strSql &= ",'" & Me.TxtAddressTwo.Text.Replace("'", "''") & "'"
        End If
        strSql &= "," & DB.GetServerNowSql & ",'" & User.UserID & "')"
        SqlArray.Add(strSql)

        '署名簿情報
        strSql = "INSERT INTO [署名簿情報]([個人番号],[名簿区分],[執行日]"
        strSql &= ",[処理ID],[署名簿記入日]"
        strSql &= ",[簿冊番号],[頁番号],[行番号]"
        strSql &= ",[照合],[署名簿受付日]"
        strSql &= ",[署名簿処理端末],[UpdateTime],[UpdateUser])"
        strSql &= "VALUES(" & mPersonalNum & ",'" & AppGlobal.System.SystemData & "'," & GetSqlDayValue(mExecuteDay) & ","
        strSql &= "1,"
        If TxtSignDay.Text.Trim.Equals("") Then
            strSql &= "" & GetSqlDayValue(CType(Nothing, Date)) & " ,"
        Else
            signDay = CType(TxtSignDay.Text, Date)
            strSql &= "" & GetSqlDayValue(signDay) & ","
        End If
        strSql &= "" & Integer.Parse(TxtBook.Text.Trim()) & ","
        strSql &= "" & Integer.MinValue & ","
        strSql &= "" & Integer.Parse(TxtLine.Text.Trim()) & ","
        strSql &= "'" & CType(CmbCheck.SelectedItem(), CodeItemString).Code & "',"
        strSql &= "" & DB.GetServerNowSql() & ","
        ' The reception date and the update time both come from the server's current-time
        ' expression, and the terminal is recorded by its computer name.
        strSql &= "'" & SystemInformation.ComputerName & "'," & DB.GetServerNowSql() & ",'" & User.UserID & "')"
        SqlArray.Add(strSql)

        Return SqlArray

    End Function

    ''' <summary>
    ''' 新しい個人番号、行番号を生成します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Function getPersonalNum(sTok As String) As Boolean

        ' An aggregate without GROUP BY yields one row, whose value is NULL when the register is
        ' empty; that case maps to 1.
        Dim strSql As String = "SELECT MAX(個人番号) + 1 AS [個人番号生成] FROM 選挙人台帳"
        Dim dt As DataTable = Nothing
        Dim canSet As Boolean = False

        dt = getTableData(strSql, "個人番号取得中にエラーが発生しました。")
        If dt Is Nothing Then Return False

        If dt.Rows.Count > 0 Then
            mPersonalNum = If(IsDBNull(dt.Rows(0)("個人番号生成")), 1, GetLong(dt.Rows(0)("個人番号生成")))   '台帳が空なら 1
            canSet = True
        End If

        dt = Nothing

        strSql = "SELECT MAX(行番号) + 1 AS [行番号生成]" & _
                 " FROM 選挙人台帳" & _
                 " WHERE 投票区コード = '" & sTok & "'"
        If Not AppGlobal.System.AcceptTextBook = Nothing Then
            strSql &= " AND 簿冊番号 = 999"
        End If
        If Not AppGlobal.System.AcceptTextPage = Nothing Then
            strSql &= " AND 頁番号 = 999"
        End If
        dt = getTableData(strSql, "行番号取得中にエラーが発生しました。")
        If dt Is Nothing Then Return False

        If dt.Rows.Count > 0 Then
            If IsDBNull(dt.Rows(0)("行番号生成")) Then
                mLineNum = 1
            Else
                mLineNum = GetInteger(dt.Rows(0)("行番号生成"))
            End If
            canSet = True
        End If

        dt = Nothing

        Return canSet

    End Function

    ''' <summary>
    ''' 執行日を取得します
    ''' </summary>
    ''' <returns>取得した場合、True、失敗した場合False</returns>
    ''' <remarks></remarks>
    Private Function getExecuteDay() As Boolean

        'DataTable
        Dim strSql As String = "SELECT TOP 1 執行日 FROM 選挙情報"
        Dim dt As DataTable = Nothing
        Dim canSet As Boolean = False

        'データの取得
        dt = getTableData(strSql, "執行日取得中にエラーが発生しました。")

        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            '執行日の取得
            mExecuteDay = GetDate(dt.Rows(0)("執行日"))
            canSet = True
        End If

        Return canSet

    End Function

    ''' <summary>
    ''' DBに存在するデータと入力された冊名、行番号、頁番号が同一であるか確認します
    ''' </summary>
    ''' <returns>同一であればTrue</returns>
    ''' <remarks></remarks>
    Private Function isUseData() As Boolean

        'DataTable
        Dim strSql As String = "SELECT 投票区コード,"
        If Not AppGlobal.System.AcceptTextBook = Nothing Then
            strSql &= "選挙人台帳.簿冊番号,"
        End If
        If Not AppGlobal.System.AcceptTextPage = Nothing Then
            strSql &= "選挙人台帳.頁番号,"
        End If
        strSql &= "選挙人台帳.行番号,"
        ' This is True when a register row with mTokNum and the new mLineNum exists, or when a
        ' signature-book row already holds the typed book and line.
        strSql &= "署名簿情報.簿冊番号 AS[署名簿冊],署名簿情報.頁番号 AS[署名頁],署名簿情報.行番号 AS[署名行]"
        ' The LEFT JOIN lets register rows without a signature-book row still match the first
        ' condition.
        strSql &= " FROM 選挙人台帳 LEFT JOIN 署名簿情報 ON 署名簿情報.個人番号 = 選挙人台帳.個人番号"
        strSql &= " WHERE (投票区コード = '" & mTokNum & "'"
        If Not AppGlobal.System.AcceptTextBook = Nothing Then
            strSql &= " AND 選挙人台帳.簿冊番号 = 999"
        End If
        If Not AppGlobal.System.AcceptTextPage = Nothing Then
            strSql &= " AND 選挙人台帳.頁番号 = 999"
        End If
        strSql &= " AND 選挙人台帳.行番号 = " & Me.mLineNum & ")"
        strSql &= " OR"
        strSql &= " (署名簿情報.簿冊番号 = " & Integer.Parse(TxtBook.Text.Trim()) & ""
        ' The page is compared with Integer.MinValue because getSqlArray always writes that value
        ' into 署名簿情報.[頁番号].
        strSql &= " AND 署名簿情報.頁番号 = " & Integer.MinValue & ""
        strSql &= " AND 署名簿情報.行番号 = " & Integer.Parse(TxtLine.Text.Trim()) & ")"
        Dim dt As DataTable = Nothing
        Dim canSet As Boolean = False

        'データの取得
        dt = getTableData(strSql, "台帳情報取得中にエラーが発生しました。")

        ' A single matching row is enough to treat the numbers as already used.
        If dt.Rows.Count > 0 Then
            canSet = True
        End If

        Return canSet

    End Function

#End Region

End Class
