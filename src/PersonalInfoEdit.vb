' Lets an operator look up a voter by the key fields in the search panels, show that person's
' personal and change data, and then update the record or register a new one. Form_Load disables
' the form behind a wait cursor, resets every panel through clearControls and sets the grids up.
' Form_Shown re-enables the form. UpdateView works out the caption, the button texts and which
' buttons are enabled from the shared flags mbInsertMode, mbDataLinked and mKeyPersonNo and from
' the user's level. Holding Ctrl switches CollationButton between a normal search and a re-search.
' Under Option Compare Text, string "=" tests such as the caption checks in CollationButton_Click
' are text comparisons rather than binary ones.
Option Compare Text

Imports Mirenia.Constants
Partial Public Class 情報修正_個人情報修正
    Inherits 情報修正_Basis

    Protected WithEvents ChangePersonDGV As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Despite its name, this column holds check boxes, not text.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn

    Friend WithEvents 種別CD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 異動事由CD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 表示優先順位 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 異動処理日 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Household check box: it is hidden for the life of the form when GetHouseHolderCode returns
    ''' an empty code, and it is unchecked and disabled after each load and each condition clear.
    ''' </summary>
    Friend WithEvents ChkHouseHolder As System.Windows.Forms.CheckBox
    Protected WithEvents AttributeButton As Mirenia.ControlBasisButton

    '個人パネルの枠幅
    Private PERSONAL_BORDER_WIDTH As Integer
    '個人パネルの枠色
    Private PERSONAL_BORDER_COLOR As Color
    '個人パネルの枠幅
    Private ReadOnly PERSONAL_BORDER_WIDTH_S As Integer = 5
    'DataGridViewの色
    Private ReadOnly CELL_BACKCOLOR_NORMAL As Color = Color.White
    ''' <summary>
    ''' CELL_BACKCOLOR_NORMAL is written back to grid cells in ReCollationButton_Click to clear the
    ''' background colouring left by an earlier edit.
    ''' </summary>
    Private ReadOnly CELL_BACKCOLOR_EDITED As Color = Color.PaleGreen
    Private ReadOnly CELL_FORECOLOR_KEY As Color = Color.Red
    ''' <summary>
    '''  個人情報のタイトル／DBフィールド名の定義ヘッダ
    ''' </summary>
    ''' <remarks>個人情報欄のDBフィールド名はDBから取得できなかったため追加</remarks>
    Private mPersonInfoTitleTBL() As String = _
        New String() {"宛名番号", "名簿区分", "執行日", _
                      "カナ氏名", "漢字氏名", "生年月日", _
                      "選挙人属性", "在宅代理補助者氏名", "登録日", _
                      "投票区コード", "性別", "国籍区分", _
                      "簿冊番号", "頁番号", "行番号", _
                      "バーコード", "住所コード", "（現住所）〒", _
                      "（現住所）住所１", "（現住所）住所２", "転入届出日", _
                      "転入日", "（前住所）自治体コード", "（前住所）〒", _
                      "（前住所）住所１", "（前住所）住所２", "通称名カナ", _
                      "通称名", "世帯コード", "世帯主名", _
                      "在外選挙人証番号", "在外選挙人証画像パス", "資格区分", _
                      "修正日", "修正理由", "特定外字フラグ", _
                      "予備１", "予備２", "予備３", _
                      "予備４"}
    ''' <summary>
    '''  異動情報欄のタイトル／DBフィールド名の定義ヘッダ
    ''' </summary>
    ''' <remarks>個人情報欄のDBフィールド名はDBから取得できなかったため追加</remarks>
    Private mChangePersonTitleTBL() As String = _
        New String() {"再転入回復日", "（異動先）自治体コード", "（異動先）〒", _
                      "（異動先）住所１", "（異動先）住所２"}
    'Gコード（予備）の行を表示するか
    Private mGYobiFlg As Boolean = False
    ''' <summary>
    ''' While Ctrl is held, the "再検索" button is enabled only when this holds a non-empty condition;
    ''' it starts empty, so re-search is unavailable until a condition is stored.
    ''' </summary>
    Private mCurrentSearchCondSql As String = String.Empty
    ''' <summary>
    ''' Filled once in Form_Load; an empty value hides ChkHouseHolder.
    ''' </summary>
    Private mHouseHolderCode As String = String.Empty
    Private mHouseHolderFlg_BK As Boolean = False

    ''' <summary>
    ''' Puts the base-class state into a "nothing loaded" state: all flags False, key number
    ''' Long.MinValue, dates Date.MinValue and strings empty. UpdateView treats mKeyPersonNo =
    ''' Long.MinValue as "no person selected" and disables ReCollationButton in that case.
    ''' </summary>
    Public Sub New()

        ' この呼び出しはコンポーネント デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' イベントを有効にするフラグ
        Me.mbEnableEvent = False
        ' 編集モードフラグ
        Me.mbModified = False
        'データバインドの済フラグ
        Me.mbDataLinked = False
        '新規挿入モードフラグ
        Me.mbInsertMode = False
        'キー宛名番号（既存データから性別を取得する際の検索条件キー）
        Me.mKeyPersonNo = Long.MinValue
        'キー名簿区分コード
        Me.mKeyListDivide = String.Empty
        'キー執行日
        Me.mKeyExecuteDate = Date.MinValue
        '異動情報 更新前の最終更新日時
        Me.mUpdateDateTime = Date.MinValue
        '更新前の投票区コード（既存データから性別を取得する際の検索条件キー）
        Me.mVoteCode = String.Empty
        '更新前の選挙人名簿 簿冊番号（既存データから性別を取得する際の検索条件キー）
        Me.mListBook = String.Empty
        '更新前の選挙人名簿 頁番号（既存データから性別を取得する際の検索条件キー）
        Me.mListPage = String.Empty
        '更新前の選挙人名簿 行番号（既存データから性別を取得する際の検索条件キー）
        Me.mListLine = String.Empty
        '更新前の性別（既存データから性別を取得する際の検索条件キー）
        Me.mSexCode = String.Empty
        '転入前住所自治体作成用チェック時のホールドデータテーブル
        Me.mDataTableIdoujouhou = Nothing

    End Sub

#Region "フォームイベント"
    ''' <summary>
    ''' キーの押下状態から色切り替え
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_KeyUp(ByVal sender As System.Object, ByVal e As KeyEventArgs) _
 Handles Me.KeyUp
        ' Releasing Ctrl undoes Form_KeyDown: the caption goes back to "検索", and the button stays
        ' usable only while NumberPanel accepts input.
        If e.KeyCode = Keys.ControlKey Then
            Me.CollationButton.Text = "検索"
            If NumberPanel.Enabled Then
                CollationButton.Enabled = True
            Else
                CollationButton.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' キーの押下状態から色切り替え
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As KeyEventArgs) _
 Handles Me.KeyDown
        ' Holding Ctrl turns the button into "再検索". CollationButton_Click branches on the caption,
        ' so the Ctrl state at click time decides which search type runs.
        If e.KeyCode = Keys.ControlKey Then
            Me.CollationButton.Text = "再検索"
            If mCurrentSearchCondSql <> String.Empty Then
                CollationButton.Enabled = True
            Else
                CollationButton.Enabled = False
            End If
        End If


        ' Outside a grid, Enter moves focus as Tab does, and Shift+Enter moves it backwards; grids
        ' keep Enter for their own cell navigation.
        If e.KeyCode = Keys.Enter And (TypeOf Me.ActiveControl Is DataGridView) = False Then
            If e.Shift Then
                'Shiftあり
                ProcessTabKey(False)
            Else
                'Shiftなし
                ProcessTabKey(True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' フォーム ロードイベントのハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As EventArgs) _
 Handles MyBase.Load

        'エラー表示ダイアログを初期化する
        Me.InitializeErrorBox(Me, AppGlobal.System)

        '画面処理中は常時ポインターを砂時計にする
        Me.Enabled = False
        ' The form stays disabled with a wait cursor for the whole of this handler; Form_Shown
        ' reverses all three settings once the form is painted.
        Me.Cursor = Cursors.WaitCursor
        Me.UseWaitCursor = True

        '宛名番号を「所内宛名番号の桁数」まで入力可能にする
        If AppGlobal.System IsNot Nothing Then
            ' Only done when AppGlobal.System exists, so the person number box otherwise keeps its
            ' designer MaxLength.
            PersonNoTextbox.MaxLength = AppGlobal.System.PlacePersonNumber
        End If

        ' This must run before anything changes the border, because these captured values are the
        ' ones restored on a condition clear.
        Me.PERSONAL_BORDER_WIDTH = Me.PersonPanel.BorderWidth
        Me.PERSONAL_BORDER_COLOR = Me.PersonPanel.BorderColor
        ' This runs while mbEnableEvent is still False; it becomes True only at the end of this
        ' handler.
        Me.clearControls()
        Me.CenterToParent()
        Me.UpdateView()
        Me.EditButton.Visible = True
        Me.ChkHouseHolder.Checked = False
        ' An empty or Nothing code hides the check box, and no shown code makes it visible again.
        mHouseHolderCode = GetHouseHolderCode()
        If String.IsNullOrEmpty(mHouseHolderCode) Then
            Me.ChkHouseHolder.Visible = False
        End If

        ' A failure here is reported, but loading goes on, so MstConstituency may hold incomplete
        ' data when it is later passed to the bulk-edit and attribute dialogs.
        Try
            Me.MstConstituency = New Constituency
            Me.MstConstituency.GetData(DB)
        Catch ex As Exception
            ShowErrorBox(User, "マスターデータの取得中にエラーが発生しました。", ex)
        End Try

        'イベントフラグ制御開始
        mbEnableEvent = True

    End Sub
    ''' <summary>
    ''' フォーム ロードイベントのハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As EventArgs) _
 Handles MyBase.Shown
        Me.UseWaitCursor = False
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' 全てのテキストボックスをクリアして未選択状態にする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub clearControls()

        '各パネルのコントロールデータをクリア
        For i As Integer = 0 To Me.PrimPanel.Controls.Count - 1
            ' The casts run in order on each control. Whichever cast matches first clears the
            ' text. A later cast that fails throws, and the Catch block then tries a combobox
            ' cast. Any other control, such as a label, fails both casts and is left unchanged.
            Try
                CType(Me.PrimPanel.Controls.Item(i), ControlBasisTextbox).Text = String.Empty
                CType(Me.PrimPanel.Controls.Item(i), ControlBasisTextboxNumberOnly).Text = String.Empty
                CType(Me.PrimPanel.Controls.Item(i), ControlBasisTextboxCodeOnly).Text = String.Empty
            Catch ex1 As Exception
                Try
                    ' Setting SelectedIndex to -1 leaves the combobox with no item chosen.
                    CType(Me.PrimPanel.Controls.Item(i), ControlBasisCombobox).SelectedIndex = -1
                Catch ex2 As Exception
                    'Comboboxは選択番号に-1を指定してクリア
                End Try
            End Try
        Next

        ' The items are emptied here. The loop near the end of this method selects code "0" only
        ' from whatever items are present by then.
        Me.NameListDivideCombobox.Items.Clear()

        For i As Integer = 0 To Me.NumberPanel.Controls.Count - 1
            Try
                CType(Me.NumberPanel.Controls.Item(i), ControlBasisTextbox).Text = String.Empty
                CType(Me.NumberPanel.Controls.Item(i), ControlBasisTextboxNumberOnly).Text = String.Empty
                CType(Me.NumberPanel.Controls.Item(i), ControlBasisTextboxCodeOnly).Text = String.Empty
            Catch ex1 As Exception
                Try
                    CType(Me.NumberPanel.Controls.Item(i), ControlBasisCombobox).SelectedIndex = -1
                Catch ex2 As Exception
                    'Comboboxは選択番号に-1を指定してクリア
                End Try
            End Try
        Next

        For i As Integer = 0 To Me.PersonPanel.Controls.Count - 1
            Try
                CType(Me.PersonPanel.Controls.Item(i), ControlBasisTextbox).Text = String.Empty
                CType(Me.PersonPanel.Controls.Item(i), ControlBasisTextboxNumberOnly).Text = String.Empty
                CType(Me.PersonPanel.Controls.Item(i), ControlBasisTextboxCodeOnly).Text = String.Empty
                ' Only PersonPanel also tries the date text box type.
                CType(Me.PersonPanel.Controls.Item(i), ControlBasisTextboxDate).Text = String.Empty
            Catch ex1 As Exception
                Try
                    CType(Me.PersonPanel.Controls.Item(i), ControlBasisCombobox).SelectedIndex = -1
                Catch ex2 As Exception
                    'Comboboxは選択番号に-1を指定してクリア
                End Try
            End Try
        Next

        For i As Integer = 0 To Me.PersonInfoPanel.Controls.Count - 1
            Try
                CType(Me.PersonInfoPanel.Controls.Item(i), ControlBasisTextbox).Text = String.Empty
                CType(Me.PersonInfoPanel.Controls.Item(i), ControlBasisTextboxNumberOnly).Text = String.Empty
                CType(Me.PersonInfoPanel.Controls.Item(i), ControlBasisTextboxCodeOnly).Text = String.Empty
            Catch ex1 As Exception
                Try
                    CType(Me.PersonInfoPanel.Controls.Item(i), ControlBasisCombobox).SelectedIndex = -1
                Catch ex2 As Exception
                    'Comboboxは選択番号に-1を指定してクリア
                End Try
            End Try
        Next

        For i As Integer = 0 To Me.ChangeInfoPanel.Controls.Count - 1
            Try
                CType(Me.ChangeInfoPanel.Controls.Item(i), ControlBasisTextbox).Text = String.Empty
                CType(Me.ChangeInfoPanel.Controls.Item(i), ControlBasisTextboxNumberOnly).Text = String.Empty
                CType(Me.ChangeInfoPanel.Controls.Item(i), ControlBasisTextboxCodeOnly).Text = String.Empty
            Catch ex1 As Exception
                Try
                    CType(Me.ChangeInfoPanel.Controls.Item(i), ControlBasisCombobox).SelectedIndex = -1
                Catch ex2 As Exception
                    'Comboboxは選択番号に-1を指定してクリア
                End Try
            End Try
        Next

        '最新の選挙情報を取得する
        Me.mElection = Election.GetElectionDataArray()
        Me.stockMasterTable()

        'カスタマイズ設定の内容を表示に反映する
        If AppGlobal.System.AcceptTextVote = Nothing Then
            VoteCodeLabel.Text = String.Empty
            VoteCodeLabel.Enabled = False
            VoteCodeIcoLabel.Enabled = False
            TxtPollsCode.Enabled = False
        Else
            VoteCodeLabel.Text = AppGlobal.System.AcceptTextVote
            VoteCodeLabel.Enabled = True
            VoteCodeIcoLabel.Enabled = True
            TxtPollsCode.Enabled = True
        End If
        If AppGlobal.System.AcceptTextBook = Nothing Then
            ListBookLabel.Text = String.Empty
            ListBookLabel.Enabled = False
            ListBookIcoLabel.Enabled = False
            ListBookTextbox.Enabled = False
        Else
            ListBookLabel.Text = AppGlobal.System.AcceptTextBook
            ListBookLabel.Enabled = True
            ListBookIcoLabel.Enabled = True
            ListBookTextbox.Enabled = True
        End If
        If AppGlobal.System.AcceptTextPage = Nothing Then
            ListPageLabel.Text = String.Empty
            ListPageLabel.Enabled = False
            ListPageIcoLabel.Enabled = False
            ListPageTextbox.Enabled = False
        Else
            ListPageLabel.Text = AppGlobal.System.AcceptTextPage
            ListPageLabel.Enabled = True
            ListPageIcoLabel.Enabled = True
            ListPageTextbox.Enabled = True
        End If
        If AppGlobal.System.AcceptTextLine = Nothing Then
            ListLineLabel.Text = String.Empty
            ListLineLabel.Enabled = False
            ListLineIcoLabel.Enabled = False
            ListLineTextbox.Enabled = False
        Else
            ListLineLabel.Text = AppGlobal.System.AcceptTextLine
            ListLineLabel.Enabled = True
            ListLineIcoLabel.Enabled = True
            ListLineTextbox.Enabled = True
        End If
        If AppGlobal.System.AcceptTextSex = Nothing Then
            SexCodeLabel.Text = String.Empty
            SexCodeLabel.Enabled = False
            SexCodeIcoLabel.Enabled = False
            SexCodeTextbox.Enabled = False
        Else
            SexCodeLabel.Text = AppGlobal.System.AcceptTextSex
            SexCodeLabel.Enabled = True
            SexCodeIcoLabel.Enabled = True
            SexCodeTextbox.Enabled = True
        End If
        If AppGlobal.System.AcceptTextElect = Nothing Then
            ExeDateIDLabel.Text = String.Empty
            ExeDateIDLabel.Enabled = False
            ExeDateIDIcoLabel.Enabled = False
            ExeDateIDTextbox.Enabled = False
        Else
            ExeDateIDLabel.Text = AppGlobal.System.AcceptTextElect
            ExeDateIDLabel.Enabled = True
            ExeDateIDIcoLabel.Enabled = True
            ExeDateIDTextbox.Enabled = True
        End If
        ' Replacing in both directions keeps the label correct whichever form it held before. For
        ' example, with the HIRAGANA setting, "カナ氏名" becomes "かな氏名"; a later call under the other
        ' setting turns it back.
        Select Case AppGlobal.System.AcceptKanaText
            Case AcceptKanaTextKind.HIRAGANA
                NameKanaLabel.Text = NameKanaLabel.Text.Replace("カナ", "かな")
                NameKanaTextbox.ImeMode = ImeMode.Hiragana
            Case Else '全角/半角カナ
                NameKanaLabel.Text = NameKanaLabel.Text.Replace("かな", "カナ")
                NameKanaTextbox.ImeMode = ImeMode.KatakanaHalf
        End Select

        '個人情報詳細欄の初期化
        ' The results are not checked, so a failing initializer does not stop the load.
        Me.GetMasterDataBarcode()
        Me.initPersonInfoDGV()
        Me.initChangePerInfoDGV()
        Me.initChangeInfoDGV_Zyuk()

        'DGVの先頭にNoを表示する
        For i As Integer = 0 To ChangeInfoDGV.Rows.Count - 1
            ' Row headers get 1-based numbers, so row index 0 shows "1". This runs after the grid
            ' initializers so that it numbers the rows they created.
            ChangeInfoDGV.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next

        ' 個人パネルにコントロールを設定する
        PersonInfoPanel.Enabled = False

        ' 異動パネルにコントロールを設定する
        ChangeInfoPanel.Enabled = False

        ' 個人パネルの照合ボタンを据定する
        CollationButton.Enabled = True

        ' 名簿区分の初期値（コード"0"）を選択する
        For i As Integer = 0 To NameListDivideCombobox.Items.Count - 1
            ' The loop does not stop at the first match, so if code "0" appears more than once,
            ' the last one is selected. Every item must be a CodeItemString, or the cast throws.
            If CType(NameListDivideCombobox.Items(i), CodeItemString).Code.Equals("0") Then
                NameListDivideCombobox.SelectedIndex = i
            End If
        Next
        PersonNoTextbox.Select()

        ' The check box is unchecked and disabled here; nothing in this file enables it again.
        If ChkHouseHolder.Visible = True Then
            ChkHouseHolder.Checked = False
            ChkHouseHolder.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' 状態を表す文字列をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateView()
        ' Insert mode shows the "新規登録" caption with a "登録" button; otherwise the search/update
        ' caption with an "更新" button is shown.
        If Me.mbInsertMode Then
            '新規挿入モードなら
            Me.Text = "個人情報修正 （新規登録）"
            Me.UpdateButton.Text = "登録"
        Else
            Me.Text = "個人情報修正 （検索/更新）"
            Me.UpdateButton.Text = "更新"
        End If

        '再照合ボタン
        Me.ReCollationButton.Enabled = (Me.mKeyPersonNo <> Long.MinValue)
        '更新ボタン
        If Me.mbInsertMode Then
            ' The update button is usable in insert mode or once a person's data is bound;
            ' otherwise it is disabled.
            Me.UpdateButton.Enabled = True
        ElseIf Me.mbDataLinked Then
            Me.UpdateButton.Enabled = True
        Else
            Me.UpdateButton.Enabled = False
        End If
        '異動情報パネル
        If Me.mbInsertMode Then
            Me.ChangeInfoPanel.Enabled = True
        Else
            Me.ChangeInfoPanel.Enabled = Me.mbDataLinked
        End If

        'ユーザーレベルが市区町村の読み取り専用なら更新ボタンを無効にする
        If User.IsLevelReader(False) Then
            ' This check comes last so that a read-only user's buttons stay disabled whatever the
            ' mode checks above set.
            UpdateButton.Enabled = False
            EditButton.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' 個人情報修正 ウインドウの閉じるボタンイベントのハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
 Handles CloseButton.Click
        ' Closing goes through Form_FormClosing, which can still cancel it.
        Me.Close()
    End Sub
    ''' <summary>
    ''' 個人情報修正 ウインドウのクローズ イベントのハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_FormClosing(ByVal sender As System.Object, ByVal e As FormClosingEventArgs) _
 Handles MyBase.FormClosing
        If Me.mbModified Then
            ' Unsaved edits need the user's confirmation; if they decline, the close is cancelled
            ' and the form stays open.
            If Me.ShowQuestionBox(Me, "編集中の情報を保存せずに画面を閉じますか？", False) = False Then
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub CollationButton_Click(sender As System.Object, e As System.EventArgs) _
 Handles CollationButton.Click
        ' "検索" runs a normal search and "再検索" runs a search again; both pass Nothing for the last
        ' two arguments.
        If Me.CollationButton.Text = "検索" Then
            Me.searchPerson(SEARCH_TYPE.NORMAL_SEARCH, Nothing, Nothing)

        ElseIf Me.CollationButton.Text = "再検索" Then
            '変更された値がある場合
            If Me.mbModified Then
                If Me.ShowQuestionBox(Me, "編集中の情報を保存せずに再照合しますか？", False) = False Then
                    '照合を行わない
                    Exit Sub
                End If
            End If
            Me.searchPerson(SEARCH_TYPE.SEARCH_AGAIN, Nothing, Nothing)

            ' The caption is reset after a re-search, so the next click without Ctrl runs a normal
            ' search even if the Ctrl KeyUp was missed.
            Me.CollationButton.Text = "検索"
        End If

        ' Repaints the form at once after the search.
        Me.Refresh()

    End Sub

    Private Sub ConditionClearButton_Click(sender As System.Object, e As System.EventArgs) _
 Handles ConditionClearButton.Click
        If Me.mbModified Then
            If Me.ShowQuestionBox(Me, "編集中の情報を保存せずにクリアしますか？", False) = False Then
                '処理を行わない
                Exit Sub
            End If
        End If
        ' The flags are cleared after the controls are emptied, and UpdateView runs last because
        ' it reads them. mKeyPersonNo is not reset here, so ReCollationButton keeps its earlier
        ' enabled state.
        Me.clearControls()
        Me.mbModified = False
        Me.mbInsertMode = False
        Me.mbDataLinked = False

        Me.mDataTableIdoujouhou = Nothing
        Me.PrimPanel.Enabled = True
        Me.NumberPanel.Enabled = True
        Me.NameKanaTextbox.Enabled = True
        Me.BirthdayTextBox.Enabled = True
        ' Puts back the border captured in Form_Load.
        Me.PersonPanel.BorderWidth = Me.PERSONAL_BORDER_WIDTH
        Me.PersonPanel.BorderColor = Me.PERSONAL_BORDER_COLOR
        Me.PersonPanel.Refresh()
        Me.ChkHouseHolder.Enabled = False
        Me.UpdateView()

    End Sub
    ''' <summary>
    ''' 再照合ボタンのクリックイベントのハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>検索時の条件で同じ個人を検索する</remarks>
    Private Sub ReCollationButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
 Handles ReCollationButton.Click
        If Me.mbModified Then
            If Me.ShowQuestionBox(Me, "編集中の情報を保存せずに再照合しますか？", False) = False Then
                Exit Sub
            End If
        End If

        '変更履歴の背景色も初期化
        For i As Integer = 0 To PersonInfoDGV.Rows.Count - 1
            ' Column index 2 of every personal-info row gets the normal white background again, so
            ' no highlight from the earlier display carries over into the re-search.
            PersonInfoDGV.Item(2, i).Style.BackColor = CELL_BACKCOLOR_NORMAL
        Next
        '異動情報初期化
        initChangeInfoDGV_Zyuk()

        ' Searches again with the stored conditions in SEARCH_AGAIN mode, after the grid colours
        ' and change info have been reset.
        Me.searchPerson(SEARCH_TYPE.SEARCH_AGAIN, Nothing, Nothing)

    End Sub
    ''' <summary>
    ''' 更新ボタンのクリックイベントのハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UpdateButton_Click(sender As System.Object, e As System.EventArgs) _
 Handles UpdateButton.Click
        ' All of the update or registration work is handed to UpdatePersoneChange.
        Me.UpdatePersoneChange()
    End Sub
    ''' <summary>
    ''' 表示中の個人の情報を一括修正する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EditButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
 Handles EditButton.Click

        ' The bulk-edit dialog gets the constituency master loaded in Form_Load.
        Dim Instance As 情報修正_個人情報一括修正 = New 情報修正_個人情報一括修正(MstConstituency)
        Instance.ShowDialog(Me)
        ' Re-enables this form after the modal dialog returns.
        Me.Enabled = True

        ' Forms shown with ShowDialog are not disposed when they close, so the dialog is disposed
        ' explicitly.
        Instance.Dispose()
    End Sub
    ''' <summary>
    ''' 属性管理ボタンのクリックイベントのハンドラ関数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AttributeButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) _
 Handles AttributeButton.Click

        '選挙人属性のコンボボックスを表示する
        FormSelector.Show_属性管理情報(Me, MstConstituency, Mst性別)

    End Sub
#End Region


End Class
