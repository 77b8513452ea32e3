' Shows, edits and saves one voter's 署名簿情報 records in the DGVSign grid. Initialize must run before
' the grid is filled, because it builds the columns, including the 照合 combo column whose option
' count in mstCheckRowsCount controls defaults and validation. ShowDataAcceptDGV loads the records
' through GetSignInfo into DataSign and adds a blank entry row after them. Cell events normalise
' dates, restrict keys, and open the calendar, memo and proxy-writer dialogs, which exchange proxy
' data through the shared iClass.b代筆 array. Deleting a row runs IsInputData, CanAccept and
' IsSignUnregistered, which share wErrorColumns for messages, and then CanSqlCreate rewrites the
' voter's stored records as one DELETE plus INSERTs inside the transactions of canSqlCommand.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports System.Data.Common
''' <summary>
''' 署名簿画面の基底を定義します。
''' </summary>
Public Partial Class 署名簿_Basis
    Inherits FormBasisAccept

#Region "定数"

    ''' <summary>画面の背景イメージのリソース名を表します。</summary>
    Private Const IMAGE_FILENAME_BG As String = "署名簿BG"

#End Region

#Region "フィールド"


    ''' <summary>
    ''' 署名簿情報を取得するビュー
    ''' </summary>
    Protected DataSign As DataTable

    ''' <summary>
    ''' 照合簿冊関連変数
    ''' </summary>
    Protected BookNum As Integer

    ''' <summary>
    ''' Holds grid column indexes that failed a check. CanAccept and IsInputData add to it, and
    ''' GetNotInputColumnsName sorts it in place and turns it into a message. It can hold the same
    ''' index more than once, and the row-header delete handler replaces it with a new list before
    ''' its checks.
    ''' </summary>
    Protected wErrorColumns As New ArrayList '入力エラー列の配列

    ''' <summary>
    ''' 照合マスターのデータ数
    ''' </summary>
    Private mstCheckRowsCount As Integer


    '''<summary>
    '''後検索処理を行ったかを返すまたは設定します。
    '''</summary>
    Protected IsSearchAgain As Boolean


#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' オブジェクトを初期化します。
    ''' </summary>
    Public Sub New()
        ' Passes the minimum Long, an empty list code and Date.MinValue to the full constructor,
        ' so the parameterless form starts without a real voter key.
        Me.New(Long.MinValue, String.Empty, Date.MinValue)
    End Sub

    ''' <summary>
    ''' オブジェクトを初期化します。
    ''' </summary>
    ''' <param name="lngPersonNumber">有権者の個人番号を表す文字列。</param>
    ''' <param name="strListKindCode">有権者の名簿区分コードを表す文字列。</param>
    Public Sub New(ByVal lngPersonNumber As Long, ByVal strListKindCode As String, ByVal datExecuteDay As Date)
        ' The base constructor receives the voter key before InitializeComponent creates the
        ' designer controls.
        MyBase.New(lngPersonNumber, strListKindCode, datExecuteDay)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region "メソッド"

#Region "UI制御"

    ''' <summary>
    ''' データグリッドビューに値を追加します。
    ''' </summary>
    ''' <param name="datVoter">検索を行った結果データを取得したDataRow。</param>
    ''' <returns>登録内容が存在した場合はTrue、それ以外の場合はFalseを返します。</returns>
    Protected Function ShowDataAcceptDGV(ByRef datVoter As DataRow, ByRef datVoteInfo As DataTable) As Boolean
        ' Nothing later sets this to False, so a call that returns gives True whether or not
        ' records were found.
        ShowDataAcceptDGV = True
        '項目の値を表示します。
        'データグリッドを初期化します。
        Me.DGVSign.Rows.Clear()

        '代筆者の値をクリアする
        iClass.b代筆 = New String(0 To 5) {}

        'データグリッドにデータ表示
        '署名簿情報を検索
        Me.DataSign = Me.GetSignInfo(Me.GetLong(datVoter("個人番号")), Me.GetString(datVoter("名簿区分")), Me.GetDate(datVoter("執行日")))
        ' GetSignInfo returns Nothing after a failed query. An empty table makes the loop below
        ' treat that case like "no records" and show only the blank entry row.
        If Me.DataSign Is Nothing Then Me.DataSign = New DataTable

        Dim iCntRow As Integer
        ' The upper bound is Rows.Count, not Count - 1, so the loop runs once more than there are
        ' records. Indexes 0 to Count-1 copy stored records and the last pass builds the blank
        ' entry row. For example, two records give passes 0, 1 and 2, and grid row 2 is blank.
        For iCntRow = 0 To Me.DataSign.Rows.Count

            ' One grid row is added on each pass, so grid row index equals iCntRow, and RowCount
            ' after the add gives a 1-based No (pass 0 gives 1, pass 2 gives 3).
            Me.DGVSign.Rows.Add()
            '処理IDをNO列に設定する
            Me.DGVSign.Rows(iCntRow).Cells("colNum").Value = Me.DGVSign.RowCount
            ' The blank-row branch runs when there are no records at all (count 0, pass 0) or on
            ' the extra last pass. Or evaluates both comparisons.
            If Me.DataSign.Rows.Count.Equals(0) Or Me.DataSign.Rows.Count.Equals(iCntRow) Then
                '何も署名簿情報が登録されていない場合の処理
                '簿冊を設定する
                If 0 < Me.BookNum Then
                    ' The book number is prefilled only when BookNum is positive. Otherwise the
                    ' cell stays empty and CanAccept reports it as missing.
                    Me.DGVSign.Rows(iCntRow).Cells("colBook").Value = Me.BookNum
                End If
                '照合の設定
                If 0 < mstCheckRowsCount Then
                    ' "0" is set only when the 照合 master supplied at least one option, so the
                    ' combo cell is not given a value when its list is empty.
                    Me.DGVSign.Rows(iCntRow).Cells("colCompare").Value = "0"
                End If
                '署名簿受付日の設定
                Me.DGVSign.Rows(iCntRow).Cells("colAcceptDay").Value = Format.ToJP(DateTime.Now)
                '処理端末の設定
                Me.DGVSign.Rows(iCntRow).Cells("colDealingTerminal").Value = _
                    System.Windows.Forms.SystemInformation.ComputerName
            ElseIf Me.DataSign.Rows.Count > 0 Then
                '登録内容があったら値セット
                Dim aColor As Color = System.Drawing.Color.White

                ' The colour depends on the stored 照合 value: "0" gives pale green, and anything
                ' else, including an empty value, gives misty rose. The same colour is applied to
                ' every data cell of the row that is written below.
                Select Case Me.GetString(Me.DataSign.Rows(iCntRow).Item("照合"))
                    Case "0"
                        aColor = System.Drawing.Color.PaleGreen
                    Case Else
                        aColor = System.Drawing.Color.MistyRose
                End Select
                Me.DGVSign.Rows(iCntRow).Cells("colNum").Style.BackColor = aColor
                Dim iTmp As Integer
                ' A negative stored number leaves the cell empty. CanSqlCreate writes
                ' Integer.MinValue for an empty book, page or line cell, so such a value reads
                ' back as blank here, and 0 or more is shown.
                iTmp = Me.GetInteger(Me.DataSign.Rows(iCntRow).Item("簿冊番号"))
                If 0 <= iTmp Then
                    Me.DGVSign.Rows(iCntRow).Cells("colBook").Value = Me.GetInteger(Me.DataSign.Rows(iCntRow).Item("簿冊番号"))
                End If
                Me.DGVSign.Rows(iCntRow).Cells("colBook").Style.BackColor = aColor
                ' Same rule as the book number: negative page values are not shown.
                iTmp = Me.GetInteger(Me.DataSign.Rows(iCntRow).Item("頁番号"))
                If 0 <= iTmp Then
                    Me.DGVSign.Rows(iCntRow).Cells("colPage").Value = Me.GetInteger(Me.DataSign.Rows(iCntRow).Item("頁番号"))
                End If
                Me.DGVSign.Rows(iCntRow).Cells("colPage").Style.BackColor = aColor
                ' Same rule for the line number.
                iTmp = Me.GetInteger(Me.DataSign.Rows(iCntRow).Item("行番号"))
                If 0 <= iTmp Then
                    Me.DGVSign.Rows(iCntRow).Cells("colLine").Value = Me.GetInteger(Me.DataSign.Rows(iCntRow).Item("行番号"))
                End If
                Me.DGVSign.Rows(iCntRow).Cells("colLine").Style.BackColor = aColor
                ' Writes the stored 照合 code as text into the combo column built in Initialize.
                Me.DGVSign.Rows(iCntRow).Cells("colCompare").Value = Me.GetString(Me.DataSign.Rows(iCntRow).Item("照合"))
                Me.DGVSign.Rows(iCntRow).Cells("colCompare").Style.BackColor = aColor
                Me.DGVSign.Rows(iCntRow).Cells("colSignDay").Value = Format.ToJP(Me.DataSign.Rows(iCntRow).Item("署名簿記入日"))
                Me.DGVSign.Rows(iCntRow).Cells("colSignDay").Style.BackColor = aColor

                ' The hidden accept-day and terminal cells are still filled, because CanSqlCreate
                ' writes them back on save.
                Me.DGVSign.Rows(iCntRow).Cells("colAcceptDay").Value = Format.ToJP(Me.DataSign.Rows(iCntRow).Item("署名簿受付日"))
                Me.DGVSign.Rows(iCntRow).Cells("colAcceptDay").Style.BackColor = aColor
                Me.DGVSign.Rows(iCntRow).Cells("colDealingTerminal").Value = Me.GetString(Me.DataSign.Rows(iCntRow).Item("署名簿処理端末"))
                Me.DGVSign.Rows(iCntRow).Cells("colDealingTerminal").Style.BackColor = aColor
                ' The proxy name is shown in the read-only colToWrite column. The remaining proxy
                ' fields go to the hidden colToWrite2 below.
                Me.DGVSign.Rows(iCntRow).Cells("colToWrite").Value = Me.GetString(Me.DataSign.Rows(iCntRow).Item("代筆氏名"))
                Me.DGVSign.Rows(iCntRow).Cells("colToWrite").Style.BackColor = aColor
                Me.DGVSign.Rows(iCntRow).Cells("colDiff").Value = Me.GetString(Me.DataSign.Rows(iCntRow).Item("相違点"))
                Me.DGVSign.Rows(iCntRow).Cells("colDiff").Style.BackColor = aColor
                ' The five proxy fields are joined with "$". The double-click handler and
                ' CanSqlCreate split colToWrite2 on "$" and accept only exactly five parts; any
                ' other count, for example from a "$" inside a field, makes them fall back to
                ' blanks.
                Dim dataTemp As String = _
                      Me.GetString(Me.DataSign.Rows(iCntRow).Item("代筆住所")) & _
                    "$" & Me.GetString(Me.DataSign.Rows(iCntRow).Item("代筆生年月日")) & _
                    "$" & Me.GetString(Me.DataSign.Rows(iCntRow).Item("代筆名簿番号")) & _
                    "$" & Me.GetString(Me.DataSign.Rows(iCntRow).Item("代筆相違点")) & _
                    "$" & Me.GetString(Me.DataSign.Rows(iCntRow).Item("代筆照合"))
                Me.DGVSign.Rows(iCntRow).Cells("colToWrite2").Value = dataTemp
                Me.DGVSign.Rows(iCntRow).Cells("colToWrite2").Style.BackColor = aColor
            End If
            ' Focus and selection are set on every pass, so after the loop the book cell of the
            ' last row built is selected.
            Me.DGVSign.Focus()
            Me.DGVSign.Rows(iCntRow).Cells("colBook").Selected = True

        Next iCntRow

        '後検索処理を行った場合、末尾の新規行を削除する
        If Me.IsSearchAgain AndAlso Me.DataSign.Rows.Count > 0 Then
            ' After a repeated search the trailing blank row is removed, so only stored records
            ' remain. With none stored, the blank row stays.
            Me.DGVSign.Rows.RemoveAt(Me.DGVSign.Rows.Count - 1)
            ' Shows and selects the grid and repaints the form before the current cell is moved,
            ' so the assignment below applies to a visible grid.
            Me.DGVSign.Visible = True
            Me.DGVSign.Select()
            Me.Refresh()
            ' After the blank row is removed, the last remaining row is the newest stored record,
            ' and its No cell becomes current.
            Me.DGVSign.CurrentCell = Me.DGVSign.Rows(Me.DGVSign.Rows.Count - 1).Cells("colNum")
        End If
        ' Returns to cell selection. DGVSign_MouseDown switches between cell and full-row
        ' selection as the user clicks.
        Me.DGVSign.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' The flag affects only one call. A caller that wants the blank row removed must set
        ' IsSearchAgain again before each later call.
        Me.IsSearchAgain = False
        Me.DGVSign.Refresh()

        Return ShowDataAcceptDGV
    End Function

    ''' <summary>
    ''' フォームを初期化します
    ''' </summary>
    ''' <param name="frmOwner">画面が所属するフォームオブジェクト</param>
    ''' <param name="intFormIndex">開かれているはずの画面の同一コードの中での排他制御インデックス番号</param>
    Protected Overrides Sub Initialize(ByRef frmOwner As Form, ByRef intFormIndex As Integer)
        '必須設定
        If AppGlobal.Terminal IsNot Nothing Then
            '前処理を適用するかを判定します
            Me.PrintLabelForm = (Me.EnabledCtrlF09 <> FunctionEnabledKind.NONE)
            '宣誓証明書ラベル印刷の初期値を取得します
            Me.PrintLabel = (AppGlobal.Terminal.PrintOathLabelBefore <> OathLabelKind.NONE)
            ' Label printing starts enabled only when the terminal's oath-label kind is not NONE
            ' and its PrintLabelBefore setting is also true.
            Me.PrintLabel = Me.PrintLabel And AppGlobal.Terminal.PrintLabelBefore
            Me.PrintDeliveryLabel = False
            Me.PrintOathLabel = AppGlobal.Terminal.PrintOathLabelBefore
            Me.PrintOathLabelRepresent = AppGlobal.Terminal.PrintOathLabelRepresentBefore
            Me.LabelLayoutName = AppGlobal.Terminal.LabelLayoutBefore
        End If

        'バーコードリーダーフォーカスの制御
        Me.FOCUS_DEFAULT_BARCODE = False

        '選挙人の件数表示
        Me.PnlDetails.Size = New System.Drawing.Size(300, 276)
        ' Positions the state label and list inside the details panel resized above.
        Me.LblHPersonState.Location = New Point(3, 9)
        Me.LstChangeState.Location = New Point(3, 30)
        '確定
        Me.PnlAccept.Size = New System.Drawing.Size(300, 90)
        ' Places the accept panel and its button on the layout set here.
        Me.PnlAccept.Location = New Point(583, 226)
        Me.BtnAccept.Location = New Point(195, 0)

        'データグリッドビューの製作
        Me.DGVSign.Size = New Size(880, 235)
        '列ヘッダーを中央に表示
        Me.DGVSign.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        '表示幅設定
        '処理ID、簿冊番号、頁番号、行番号、住所、氏名
        '署名簿処理端末を表示しない
        'データグリッドビューへの項目の追加
        Me.DGVSign.Columns.Add("colNum", "No")
        ' Columns are added in a fixed order. The double-click handler reads Cells(0), Cells(8),
        ' Cells(9) and Cells(10) by position, so this order and the insert of the combo column
        ' must stay in step with those indexes.
        Me.DGVSign.Columns("colNum").Width = 50
        ' The No column is read-only because its value is renumbered by position after a delete
        ' and saved as 処理ID.
        Me.DGVSign.Columns("colNum").ReadOnly = True                        '読み取り専用
        Me.DGVSign.Columns.Add("colBook", "簿冊")
        Me.DGVSign.Columns("colBook").Width = 75
        Me.DGVSign.Columns.Add("colPage", "頁番号")
        Me.DGVSign.Columns("colPage").Width = 75
        ' The page column starts hidden. CanAccept skips the page check while it is hidden, and
        ' the width of the 照合 column depends on this setting.
        Me.DGVSign.Columns("colPage").Visible = False
        Me.DGVSign.Columns.Add("colLine", "行番号")
        Me.DGVSign.Columns("colLine").Width = 75
        Me.DGVSign.Columns.Add("colSignDay", "署名記入日")
        Me.DGVSign.Columns("colSignDay").Width = 145
        Me.DGVSign.Columns.Add("colAcceptDay", "受付日")
        Me.DGVSign.Columns("colAcceptDay").Width = 145
        ' Accept day is hidden but still filled by ShowDataAcceptDGV and saved by CanSqlCreate.
        Me.DGVSign.Columns("colAcceptDay").Visible = False
        Me.DGVSign.Columns.Add("colDealingTerminal", "処理端末")
        Me.DGVSign.Columns("colDealingTerminal").Width = 150
        ' The terminal name is hidden but still saved with each record.
        Me.DGVSign.Columns("colDealingTerminal").Visible = False
        Me.DGVSign.Columns.Add("colToWrite", "代筆者氏名")
        Me.DGVSign.Columns("colToWrite").Width = 150
        ' Read-only, so the proxy name can change only through the proxy dialog opened by a
        ' double-click.
        Me.DGVSign.Columns("colToWrite").ReadOnly = True
        Me.DGVSign.Columns("colToWrite").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DGVSign.Columns.Add("colDiff", "相違点")
        Me.DGVSign.Columns("colDiff").Width = 150
        ' Read-only, so differences are edited only through the memo dialog opened by a
        ' double-click.
        Me.DGVSign.Columns("colDiff").ReadOnly = True
        Me.DGVSign.Columns("colDiff").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.DGVSign.Columns.Add("colToWrite2", "代筆情報")
        Me.DGVSign.Columns("colToWrite2").Width = 150
        ' Hidden storage for the "$"-joined proxy fields: address, birth date, list number,
        ' differences and 照合.
        Me.DGVSign.Columns("colToWrite2").Visible = False
        Dim compareColumn As System.Windows.Forms.DataGridViewComboBoxColumn
        compareColumn = New System.Windows.Forms.DataGridViewComboBoxColumn
        ' Loads the 照合 options from 汎用マスタ rows with ID 'SGJ00', ordered by DataI. Each row becomes
        ' one combo item.
        Dim sqlstr As String =
                         "SELECT CodeI,CodeS FROM [汎用マスタ] where ID = 'SGJ00' ORDER BY DataI"
        Dim data As DataTable = Nothing

        ' DataSource is given data while data is still Nothing, so the combo options come only
        ' from the Items.Add calls below. DisplayMember "Text" matches the Text property of
        ' CodeItemString that getNearDate also reads.
        compareColumn.DataSource = data
        compareColumn.ValueMember = "Code"
        compareColumn.DisplayMember = "Text"

        Try
            ' If this query fails, the error box is shown and mstCheckRowsCount is not updated. On
            ' a first Initialize it stays 0, so no "0" default is set and DGVSign_CellValidating
            ' changes nothing.
            data = AppGlobal.DB.GetDataTable(sqlstr)
            Dim cnt As Integer
            For cnt = 0 To data.Rows.Count - 1
                '「照合」欄のコンボボックスの内容書き
                compareColumn.Items.Add(New CodeItemString("" & Me.GetString(data.Rows(cnt)("CodeS")) & "", "" & Me.GetString(data.Rows(cnt)("CodeI")) & ""))
            Next cnt
            '現在のマスタ登録数を取得する
            Me.mstCheckRowsCount = data.Rows.Count
        Catch ex As Exception
            ' The SQL text is passed with the error so the failing statement is shown with the
            ' message.
            Me.ShowErrorBox(AppGlobal.User, "照合情報取得中にエラーが発生しました。", ex, sqlstr)
            If data IsNot Nothing Then
                data.Dispose()
                data = Nothing
            End If
        End Try
        'データグリッドビューへ追加
        compareColumn.DataPropertyName = "colCompare"
        ' The combo column goes in front of colAcceptDay (index 5), which shifts later columns by
        ' one. Final order: colNum 0, colBook 1, colPage 2, colLine 3, colSignDay 4, colCompare 5,
        ' colAcceptDay 6, colDealingTerminal 7, colToWrite 8, colDiff 9, colToWrite2 10.
        Me.DGVSign.Columns.Insert(Me.DGVSign.Columns("colAcceptDay").Index, compareColumn)
        ' When the page column is hidden, the 照合 column is made wider (170 instead of 120).
        If Not Me.DGVSign.Columns("colPage").Visible Then
            compareColumn.Width = 170
        Else
            compareColumn.Width = 120
        End If
        compareColumn.Name = "colCompare"
        compareColumn.HeaderText = "照合"
        'ソートを無効にする
        For Each column As DataGridViewColumn In Me.DGVSign.Columns
            ' Sorting is turned off because row position is the 処理ID numbering (colNum) that is
            ' saved and that the row-index-based checks rely on.
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' The base initialisation runs last, with the background image resource name.
        MyBase.Initialize(IMAGE_FILENAME_BG, frmOwner, intFormIndex)

    End Sub

    ''' <summary>
    ''' Reads all 署名簿情報 rows for one voter key (個人番号, 名簿区分, 執行日), ordered by 処理ID so grid order
    ''' follows the stored numbering. On a query error it shows a message and returns Nothing.
    ''' </summary>
    Protected Function GetSignInfo(ByRef wPersonNumber As Long, ByRef wListKind As String, _
        ByRef wExecuteDay As Date) As DataTable

        '個人番号と名簿区分、執行日で署名簿情報を検索
        '検索条件
        Dim strWhere As String = "[個人番号]=" & wPersonNumber.ToString
        ' The list code is escaped with ToSqlText. The person number is numeric and the date is
        ' formatted by GetSqlDayValue.
        strWhere &= " AND [名簿区分]='" & Me.ToSqlText(wListKind) & "'"
        strWhere &= " AND [執行日]=" & Me.GetSqlDayValue(wExecuteDay)
        Dim strSqlStr As String = _
            "SELECT * FROM [署名簿情報] WHERE " & strWhere & " ORDER BY [処理ID] ASC;"
        Dim data As DataTable = Nothing
        Dim success As Boolean = True
        Try
            data = AppGlobal.DB.GetDataTable(strSqlStr)
        Catch ex As MessageDialogErrorException
            Me.ShowErrorBox(AppGlobal.User, "情報の検索中にエラーが発生しました。", ex, strSqlStr)
            success = False
        Catch ex As Exception
            Me.ShowErrorBox(AppGlobal.User, "検索中にエラーが発生しました。", ex, strSqlStr)
            success = False
        Finally
            ' Runs only after a failure and disposes any table already produced, so the caller
            ' receives Nothing rather than a partial result.
            If Not success AndAlso data IsNot Nothing Then
                data.Dispose()
                data = Nothing
            End If
        End Try

        Return data

    End Function

    ''' <summary>
    ''' SQL文の文字列リテラルに埋め込む値の単一引用符をエスケープします。
    ''' </summary>
    ''' <param name="value">埋め込む値。</param>
    ''' <returns>エスケープされた文字列。</returns>
    Private Function ToSqlText(ByVal value As String) As String
        ' Nothing becomes an empty string, so the embedded literal is ''.
        If value Is Nothing Then Return String.Empty
        ' Doubles each single quote, so a value containing one quote gets two in the SQL literal
        ' and the literal is not closed early.
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' SQL文に埋め込む整数値を表す文字列を返します。
    ''' </summary>
    ''' <param name="value">埋め込む値。</param>
    ''' <returns>整数として解釈できる場合はその数値、それ以外の場合は null。</returns>
    Private Function ToSqlNumber(ByVal value As String) As String
        Dim number As Long
        ' Trims and parses with invariant culture. " 12 " gives "12", "-3" gives "-3", and empty
        ' text, Nothing or "abc" give the SQL literal null.
        If value IsNot Nothing AndAlso Long.TryParse(value.Trim(), System.Globalization.NumberStyles.Integer, _
            System.Globalization.CultureInfo.InvariantCulture, number) Then
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "null"
    End Function


    ''' <summary>
    ''' データグリッドビュー上でのイベント処理
    ''' </summary>
    Private Sub DGVSign_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles DGVSign.CellDoubleClick

        ' Ignores double-clicks on the column header row, which reports row index -1.
        If e.RowIndex < 0 Then Exit Sub
        ' Both the sign-day and the accept-day columns open the calendar. Or evaluates both
        ' comparisons.
        If e.ColumnIndex.Equals(Me.DGVSign.Columns("colSignDay").Index) Or _
            e.ColumnIndex.Equals(Me.DGVSign.Columns("colAcceptDay").Index) Then
            '署名記入日及び受付日をダブルクリックした時カレンダー表示
            Me.DGVSign.CommitEdit(DataGridViewDataErrorContexts.Commit)

            ' CommitEdit above pushes any typed text into the cell before the dialog receives the
            ' current cell. RefreshEdit afterwards redraws whatever the dialog left there.
            Dim frmCalendar As New AcceptCalendar(Me.DGVSign.CurrentCell, Me)
            frmCalendar.ShowDialog(Me)

            '日付の表示を再設定
            Me.DGVSign.RefreshEdit()
        ElseIf e.ColumnIndex.Equals(Me.DGVSign.Columns("colDiff").Index) Then
            '相違点をダブルクリックした時メモの入力画面を開く
            Me.DGVSign.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Dim frmMemo As New AcceptMemo2
            ' Cells(9) is colDiff in the final column order, so the memo starts with the current
            ' difference text.
            frmMemo.p_内容 = Convert.ToString(DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(9).Value)
            frmMemo.p_個人番号 = Me.GetInteger(Me.DataVoter("個人番号"))
            ' The memo is given "0" followed by the row's No, so No 3 is passed as "03".
            frmMemo.p_処理ID = "0" & Convert.ToString(DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(0).Value)
            frmMemo.ShowDialog(Me)
            ' Writes the memo text back into the current cell, which is the colDiff cell that was
            ' double-clicked.
            DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(DGVSign.CurrentCell.ColumnIndex).Value = frmMemo.p_内容
            '表示を再設定
            Me.DGVSign.RefreshEdit()
        ElseIf e.ColumnIndex.Equals(Me.DGVSign.Columns("colToWrite").Index) Then
            '代筆者をダブルクリックした時代筆者入力画面を開く
            Dim arr As String()
            ' Cells(8) is colToWrite and Cells(10) is colToWrite2. Slot 0 of iClass.b代筆 receives
            ' the name and slots 1 to 5 the split fields; the proxy dialog reads and writes this
            ' shared array.
            iClass.b代筆(0) = Convert.ToString(DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(8).Value)
            arr = (Convert.ToString(DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(10).Value)).Split("$"c)
            ' Any part count other than five, including an empty cell, which splits to one part,
            ' resets slots 1 to 5 to blanks.
            If arr.Length = 5 Then
                iClass.b代筆(1) = arr(0)
                iClass.b代筆(2) = arr(1)
                iClass.b代筆(3) = arr(2)
                iClass.b代筆(4) = arr(3)
                iClass.b代筆(5) = arr(4)
            Else
                iClass.b代筆(1) = ""
                iClass.b代筆(2) = ""
                iClass.b代筆(3) = ""
                iClass.b代筆(4) = ""
                iClass.b代筆(5) = ""
            End If
            ' The proxy dialog receives the voter number and "0" plus the row's No, in the same
            ' form as the memo dialog.
            Dim frmForm As New 署名簿_代筆者
            frmForm.p_個人番号 = Me.GetInteger(Me.DataVoter("個人番号"))
            frmForm.p_処理ID = "0" & Convert.ToString(DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(0).Value)
            frmForm.ShowDialog(Me)
            ' After the dialog closes, slot 0 goes back to the name cell.
            DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(8).Value = iClass.b代筆(0)
            ' The fields are rejoined in the order ShowDataAcceptDGV uses, so a later split again
            ' yields five parts.
            DGVSign.Rows(DGVSign.CurrentCell.RowIndex).Cells(10).Value = _
                iClass.b代筆(1) & "$" & iClass.b代筆(2) & "$" & iClass.b代筆(3) & "$" _
                & iClass.b代筆(4) & "$" & iClass.b代筆(5)
        End If
    End Sub


    ''' <summary>
    ''' データグリッド上でCellに値が設定された時、日付部分を正規化する。
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub DGVSign_CellDayChange_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVSign.CellEndEdit
        ' Normalises typed dates after editing ends in the sign-day or accept-day column.
        Dim value As String = String.Empty

        ' The column is chosen from CurrentCell and the value is read through e. When editing ends
        ' normally these are the same cell.
        If Me.DGVSign.CurrentCell.ColumnIndex.Equals(Me.DGVSign.Columns("colSignDay").Index) Or _
            Me.DGVSign.CurrentCell.ColumnIndex.Equals(Me.DGVSign.Columns("colAcceptDay").Index) Then
            If Me.DGVSign.Item(e.ColumnIndex, e.RowIndex).Value IsNot Nothing Then
                value = Me.DGVSign.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                ' StrConv Narrow turns full-width characters into half-width ones, so full-width
                ' "０３１５" becomes "0315" before parsing.
                value = StrConv(value, VbStrConv.Narrow)
                If 0 < value.Length Then
                    ' getNearDate turns a month-day entry into a full date and returns other text
                    ' unchanged. The result then passes through
                    ' AppGlobal.Format.ActionDateControlLostFocus before it is stored in the cell.
                    value = getNearDate(value)
                    Me.DGVSign.Item(e.ColumnIndex, e.RowIndex).Value = _
                        AppGlobal.Format.ActionDateControlLostFocus(value)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 入力年月日と本日の年月日と比較して最も近い年月日を表す文字列を返します。
    ''' </summary>
    ''' <param name="wStrDate">年月日を表す文字列。</param>
    ''' <returns>比較の結果最も近い年月日。</returns>
    ''' <remarks>入力された月日の今年・前年・翌年のうち本日に最も近い日付を返します。</remarks>
    Private Function getNearDate(ByRef wStrDate As String) As String
        Dim distances As ArrayList
        Dim resultDate As ArrayList
        Dim dtmYear As DateTime
        Dim pastDate As DateTime
        Dim futureDate As DateTime
        Dim dateFormat As String = "MMdd"
        Dim diff As Long
        Dim diffPast As Long
        Dim diffFuture As Long
        Dim strFirst As Char

        ' A three-digit entry is padded to four, so "315" becomes "0315", which is March 15.
        ' wStrDate is ByRef, so the caller's string also changes.
        If wStrDate.Length = 3 Then
            wStrDate = "0" & wStrDate
        End If


        Try
            ' ParseExact with "MMdd" has no year, so the current year is used. Input that does not
            ' parse is returned unchanged, such as "1332", an eight-digit date, or 0229 in a year
            ' without February 29.
            dtmYear = DateTime.ParseExact(wStrDate, dateFormat, Nothing)
        Catch ex As Exception
            Return wStrDate
        End Try

        '期日から最も近い年月日を算出するために前の年月日を取得する
        pastDate = Me.getTimeDate(dtmYear, -1)
        '期日から最も近い年月日を算出するために後の年月日を取得する
        futureDate = Me.getTimeDate(dtmYear, 1)


        '今日の日付との比較
        diff = DateDiff(DateInterval.Day, CDate(Me.NowDateTime.ToString("yyyy/MM/dd")), dtmYear) '実行日との差を求める
        ' Day differences are counted from the date part of NowDateTime, because the time is
        ' dropped by formatting to yyyy/MM/dd and converting back.
        diffPast = DateDiff(DateInterval.Day, CDate(Me.NowDateTime.ToString("yyyy/MM/dd")), pastDate) '実行日との差を求める
        diffFuture = DateDiff(DateInterval.Day, CDate(Me.NowDateTime.ToString("yyyy/MM/dd")), futureDate) '実行日との差を求める

        '差がマイナスだったら正数に変換する
        strFirst = diff.ToString.Chars(0)
        ' A minus sign as the first character marks a negative difference, which is turned into
        ' its absolute value. The same is done for all three differences.
        If strFirst.Equals("-"c) Then
            diff = diff * (-1)
        End If
        strFirst = diffPast.ToString.Chars(0)
        If strFirst.Equals("-"c) Then
            diffPast = diffPast * (-1)
        End If
        strFirst = diffFuture.ToString.Chars(0)
        If strFirst.Equals("-"c) Then
            diffFuture = diffFuture * (-1)
        End If

        ' distances and resultDate are filled in the same order (this year, last year, next year),
        ' so an index in one finds the matching entry in the other.
        distances = New ArrayList
        resultDate = New ArrayList
        distances.Add(diff)
        distances.Add(diffPast)
        distances.Add(diffFuture)

        resultDate.Add(New CodeItemString(CStr(dtmYear), CStr(diff)))
        resultDate.Add(New CodeItemString(CStr(pastDate), CStr(diffPast)))
        resultDate.Add(New CodeItemString(CStr(futureDate), CStr(diffFuture)))

        ' Counts upward from 0 days and stops at the first distance that appears, so the nearest
        ' candidate wins and ties go to this year, then last year, then next year. For example,
        ' early in January an entry of "1228" is about 5 days from last year's date and about 360
        ' from this year's, so last year's date is chosen.
        For lngDays As Long = 0 To 365
            If 0 <= distances.IndexOf(lngDays) Then
                wStrDate = CType(resultDate(distances.IndexOf(lngDays)), CodeItemString).Text
                Exit For
            End If
        Next

        ' Returns the chosen candidate's Text, or the padded input when no distance in 0 to 365
        ' matched.
        Return wStrDate

    End Function

    ''' <summary>
    ''' 指定された年数だけプラスマイナスされた年月日を返します。
    ''' </summary>
    Private Function getTimeDate(ByRef wInputDay As DateTime, ByRef wDiffYear As Integer) As DateTime

        ' Shifts by whole years with AddYears.
        getTimeDate = wInputDay.AddYears(wDiffYear)

    End Function
    ''' <summary>
    ''' DataGridView上でEdit中のコントロールが表示される時発生するイベント
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub DGVSign_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGVSign.EditingControlShowing
        ' The grid reuses its editing controls across cells, so each handler is removed before it
        ' may be re-added. Otherwise every edit would add another copy of the handler.
        If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
            'テキストボックスの設定
            Dim dgv As DataGridView = CType(sender, DataGridView)
            '編集のために表示されているコントロールを取得
            Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

            RemoveHandler tb.KeyPress, AddressOf Me.DGVSign_TextBox_KeyPress

            ' Digit-only key filtering applies only to the book, page and line number columns.
            If ((dgv.CurrentCell.OwningColumn.Name = "colBook") Or _
                (dgv.CurrentCell.OwningColumn.Name = "colPage") Or _
                (dgv.CurrentCell.OwningColumn.Name = "colLine")) Then
                AddHandler tb.KeyPress, AddressOf Me.DGVSign_TextBox_KeyPress
            End If
        End If

        ' Same remove-then-add pattern for the 照合 combo editor.
        If TypeOf (e.Control) Is DataGridViewComboBoxEditingControl Then
            '照合コンボボックスの設定
            Dim dgv As DataGridView = CType(sender, DataGridView)
            '編集のために表示されているコントロールを取得
            Dim cb As DataGridViewComboBoxEditingControl = CType(e.Control, DataGridViewComboBoxEditingControl)

            RemoveHandler cb.KeyPress, AddressOf Me.DGVSign_ComboBox_KeyPress
            RemoveHandler cb.PreviewKeyDown, AddressOf Me.DGVSign_ComboBox_PreviewKeyDown

            If dgv.CurrentCell.OwningColumn.Name = "colCompare" Then
                AddHandler cb.KeyPress, AddressOf Me.DGVSign_ComboBox_KeyPress
                ' DropDown style lets the user type a code into the combo, and the KeyPress
                ' handler limits that typing to digits.
                cb.DropDownStyle = ComboBoxStyle.DropDown
                ' Enter or Tab in the combo goes to DGVSign_ComboBox_PreviewKeyDown, which moves
                ' focus on to the accept button.
                AddHandler cb.PreviewKeyDown, AddressOf Me.DGVSign_ComboBox_PreviewKeyDown
            End If
        End If
    End Sub

    ''' <summary>
    ''' テキストボックスの入力制御
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub DGVSign_TextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Keeps only 0 to 9 and backspace. Any other key, such as "-" or a letter, is marked
        ' handled and dropped.
        If (((e.KeyChar < "0"c) Or (e.KeyChar > "9"c)) And _
             e.KeyChar <> vbBack) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same digit-only rule for text typed into the 照合 combo.
    ''' </summary>
    Private Sub DGVSign_ComboBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If (((e.KeyChar < "0"c) Or (e.KeyChar > "9"c)) And _
             e.KeyChar <> vbBack) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs for the grid's own PreviewKeyDown through the Handles clause, and also for the combo
    ''' editor when it is attached in EditingControlShowing.
    ''' </summary>
    Private Sub DGVSign_ComboBox_PreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs) Handles DGVSign.PreviewKeyDown
        If e.KeyCode = Keys.Enter Or e.KeyData = Keys.Enter Or e.KeyCode = Keys.Tab Or e.KeyData = Keys.Tab Then
            ' White on black hides the selection highlight on the accept-day column. A row-header
            ' click in DGVSign_MouseDown sets these colours back.
            Me.DGVSign.Columns("colAcceptDay").DefaultCellStyle.SelectionBackColor = Color.White
            Me.DGVSign.Columns("colAcceptDay").DefaultCellStyle.SelectionForeColor = Color.Black
            Try
                ' colAcceptDay is hidden, and setting a hidden cell as current can throw. The
                ' empty Catch lets the row selection and the move to BtnAccept still run.
                Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colAcceptDay").Index, Me.DGVSign.CurrentRow.Index)
            Catch ex As Exception
            End Try
            Me.DGVSign.Rows(Me.DGVSign.CurrentRow.Index).Selected = True
            Me.DGVSign.Select()
            Me.Refresh()
            'F2(登録)にフォーカス
            Me.BtnAccept.Focus()
        End If

    End Sub

    ''' <summary>
    ''' セル値検証
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Private Sub DGVSign_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGVSign.CellValidating
        ' Applies only to the 照合 combo column.
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If dgv.Columns(e.ColumnIndex).Name = "colCompare" And _
            TypeOf dgv.Columns(e.ColumnIndex) Is DataGridViewComboBoxColumn Then
            ' When the typed text is an integer below the option count, the cell value is set to
            ' that number as text. With three options, "2" is stored as "2", while "5" is left as
            ' typed.
            If Format.TryParseInteger(e.FormattedValue) Then
                If Me.mstCheckRowsCount > Format.ParseInteger(e.FormattedValue) Then
                    '選択肢を消してしまう場合は元の値をいれる
                    dgv(e.ColumnIndex, e.RowIndex).Value = CStr(Format.ParseInteger(e.FormattedValue))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' データグリッドビュー上でのDataError
    ''' </summary>
    Private Sub DGVSign_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGVSign.DataError
        ' Because a handler is attached, the grid does not show its default data-error dialog.
        ' e.Cancel False lets the pending operation continue.
        e.Cancel = False

    End Sub

    ''' <summary>
    ''' 選択された行を削除する
    ''' </summary>
    Private Sub DGVSign_RowHeaderMouseDoubleClick(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
        Handles DGVSign.RowHeaderMouseDoubleClick

        ' Deletes the row selected by a row-header double-click after confirmation, checks of the
        ' remaining rows, and a duplicate check, then saves the grid at once.
        Dim cell As DataGridViewCell
        Dim deleteRowIndex As Integer = 0
        Dim notInput As String
        Dim notAccept As String

        ' deleteRowIndex ends as the row of the last selected cell enumerated. After a row-header
        ' click in DGVSign_MouseDown the whole row is selected, so all these cells share one row.
        For Each cell In DGVSign.SelectedCells
            deleteRowIndex = cell.RowIndex
        Next

        ' The user must confirm before any checks run.
        If Not Me.ShowQuestionBox(Me, "選択した署名簿情報を表から削除しますか？") Then
            Exit Sub
        End If

        '条件先に記載してしまうとすべてFALSEとなった時にTRUE判定になってしまう
        Dim 修正検査OK As Boolean = True
        '全てが入力されていなければ削除処理を認めません。
        Dim 入力検査OK As Boolean = True
        '　入力エラー情報配列初期化
        Me.wErrorColumns = New ArrayList

        ' Checks every row except the last (the blank entry row) and the current row (the row to
        ' delete). With 4 rows and current row 1, rows 0 and 2 are checked.
        For checkCount As Integer = 0 To Me.DGVSign.Rows.Count - 2
            If Not checkCount.Equals(Me.DGVSign.CurrentRow.Index) Then
                '現在選択されている行は除外する
                修正検査OK = Me.IsInputData(checkCount)
                If Not 修正検査OK Then
                    入力検査OK = False
                End If
            End If
        Next
        ' The message is built whether or not the checks passed, but it is shown only on failure.
        notInput = Me.GetNotInputColumnsName(wErrorColumns, "不正")
        If Not 入力検査OK Then
            Me.ShowInformationBox(Me, "削除処理を行うことができません。" & notInput & "")
            Me.DGVSign.SelectionMode = DataGridViewSelectionMode.CellSelect
            Exit Sub
        End If

        ' Second pass: the required book, page and line numbers on the same set of rows.
        For checkCount As Integer = 0 To Me.DGVSign.Rows.Count - 2
            If Not checkCount.Equals(Me.DGVSign.CurrentRow.Index) Then
                '現在選択されている行は除外する
                修正検査OK = Me.CanAccept(checkCount)
                If Not 修正検査OK Then
                    入力検査OK = False
                End If
            End If
        Next
        ' Reaching here means the first pass recorded nothing, so wErrorColumns holds only what
        ' CanAccept added.
        notAccept = Me.GetNotInputColumnsName(wErrorColumns, "未入力")
        If Not 入力検査OK Then
            Me.ShowInformationBox(Me, "削除処理を行うことができません。" & notAccept & "")
            Me.DGVSign.SelectionMode = DataGridViewSelectionMode.CellSelect
            Exit Sub
        End If


        入力検査OK = Me.IsSignUnregistered(deleteRowIndex)
        If Not 入力検査OK Then
            '入力されている値が既に使われているか否か
            Me.ShowInformationBox(Me, "削除処理を行うことができません。" & "↓↓" & "入力されている簿冊番号・頁番号・行番号はすでに使用されています。")
            Me.DGVSign.Select()
            Me.Refresh()
            ' Moves to the book cell of the row whose delete was refused.
            Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colBook").Index, deleteRowIndex)
            Me.DGVSign.Rows(deleteRowIndex).Selected = True
            Me.DGVSign.SelectionMode = DataGridViewSelectionMode.CellSelect
            Exit Sub
        End If

        '選択された行を削除する
        Me.DGVSign.Rows.RemoveAt(deleteRowIndex)

        '削除した後、処理IDの再採番
        For delCount As Integer = 0 To Me.DGVSign.Rows.Count - 1
            ' Renumbers No from 1 by position. Deleting the second of four rows leaves Nos 1, 2
            ' and 3.
            Me.DGVSign.Rows(delCount).Cells("colNum").Value = Nothing
            Me.DGVSign.Rows(delCount).Cells("colNum").Value = CStr(delCount + 1)
        Next
        ' Saves the grid to the database straight after the delete. The Boolean result is not used
        ' here.
        Me.CanSqlCreate()

        Me.DGVSign.VirtualMode = True
        Me.DGVSign.VirtualMode = False
        Me.DGVSign.SelectionMode = DataGridViewSelectionMode.CellSelect

        ' With no rows left, the accept button is disabled.
        If Me.DGVSign.Rows.Count.Equals(0) Then
            Me.BtnAccept.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' 行選択
    ''' </summary>
    Private Sub DGVSign_MouseDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGVSign.MouseDown

        ' Switches between full-row selection (row header clicked) and cell selection (cell
        ' clicked).
        Dim dgv As DataGridView = CType(sender, DataGridView)

        'マウスの位置を処理する
        Dim hti As Windows.Forms.DataGridView.HitTestInfo = dgv.HitTest(e.X, e.Y)
        '上記で取得できるのは、行番号と列番号、ヘッダーか
        If hti.RowIndex < 0 Then
            Exit Sub
        End If

        Select Case hti.Type
            ' Full-row mode lets the row-header double-click read one row from SelectedCells. If
            ' the mode is already full-row, the handler returns at once.
            Case DataGridViewHitTestType.RowHeader
                Select Case DGVSign.SelectionMode
                    Case DataGridViewSelectionMode.FullRowSelect
                        Exit Sub
                    Case Else
                        DGVSign.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                End Select
                DGVSign.CurrentCell = DGVSign(0, hti.RowIndex)
                DGVSign.Rows(hti.RowIndex).Selected = True
                ' Restores the accept-day selection colours that DGVSign_ComboBox_PreviewKeyDown
                ' changed.
                DGVSign.Columns("colAcceptDay").DefaultCellStyle.SelectionBackColor = Color.Empty
                DGVSign.Columns("colAcceptDay").DefaultCellStyle.SelectionForeColor = Color.White
            ' A cell click returns to cell selection and moves the current cell to column 0 of the
            ' clicked row, unless cell selection is already active.
            Case DataGridViewHitTestType.Cell
                Select Case DGVSign.SelectionMode
                    Case DataGridViewSelectionMode.CellSelect
                        Exit Sub
                    Case Else
                        DGVSign.SelectionMode = DataGridViewSelectionMode.CellSelect
                End Select
                DGVSign.CurrentCell = DGVSign(0, hti.RowIndex)
                DGVSign.Rows(hti.RowIndex).Selected = True
        End Select

    End Sub

    ''' <summary>
    ''' 必須項目の入力がされているか否かを確認する
    ''' </summary>
    ''' <param name="rowIndex">チェックする行番号</param>
    ''' <returns>すべての必須項目に入力がある場合はTRUEを返す</returns>
    Protected Function CanAccept(ByRef rowIndex As Integer) As Boolean
        ' Returns False when any required number is missing or not positive.
        CanAccept = True

        ' Checked right to left (line, page, book), so the current cell ends on the leftmost
        ' failing column. Each failure adds that column's index to wErrorColumns.
        If Not Me.canAcceptNum("colLine", rowIndex) Then
            Me.wErrorColumns.Add(Me.DGVSign.Columns("colLine").Index)
            Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colLine").Index, rowIndex)
            CanAccept = False
        End If
        ' Page numbers are required only while the page column is visible.
        If Me.DGVSign.Columns("colPage").Visible Then
            If Not Me.canAcceptNum("colPage", rowIndex) Then
                Me.wErrorColumns.Add(Me.DGVSign.Columns("colPage").Index)
                Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colPage").Index, rowIndex)
                CanAccept = False
            End If
        End If
        If Not Me.canAcceptNum("colBook", rowIndex) Then
            Me.wErrorColumns.Add(Me.DGVSign.Columns("colBook").Index)
            Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colBook").Index, rowIndex)
            CanAccept = False
        End If

    End Function


    ''' <summary>
    ''' 必須項目の入力はされていて値が設定されているか否かを確認する
    ''' </summary>
    ''' <param name="rowIndex">チェックする行番号</param>
    ''' <returns>全てに不正な値が入っていない場合にTRUEを返す。</returns>
    Protected Function IsInputData(ByRef rowIndex As Integer) As Boolean
        ' Empty date cells pass. Only filled cells that do not parse as dates fail and add their
        ' column index.
        IsInputData = True

        ' Nothing is tested first, so Equals("") is never called on a null value.
        If Me.DGVSign.Rows(rowIndex).Cells("colAcceptDay").Value IsNot Nothing Then
            If Not Me.DGVSign.Rows(rowIndex).Cells("colAcceptDay").Value.Equals("") Then
                '入力項目は入っているが、値が不正な場合
                If Not Me.canAcceptDay("colAcceptDay", rowIndex) Then
                    Me.wErrorColumns.Add(Me.DGVSign.Columns("colAcceptDay").Index)
                    Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colAcceptDay").Index, rowIndex)
                    IsInputData = False
                End If
            End If
        End If

        ' Checked after the accept day, so when both fail the current cell ends on the sign-day
        ' cell.
        If Me.DGVSign.Rows(rowIndex).Cells("colSignDay").Value IsNot Nothing Then
            If Not Me.DGVSign.Rows(rowIndex).Cells("colSignDay").Value.Equals("") Then
                '入力項目は入っているが、値が不正な場合
                If Not Me.canAcceptDay("colSignDay", rowIndex) Then
                    Me.wErrorColumns.Add(Me.DGVSign.Columns("colSignDay").Index)
                    Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colSignDay").Index, rowIndex)
                    IsInputData = False
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' 必須項目に入力がされているか否かを確認する
    ''' </summary>
    ''' <param name="ColumnName">チェックするDataGridViewの列名</param>
    ''' <param name="rowIndex">チェックする行番号</param>
    ''' <returns>必須項目すべてに入力がある場合にTRUEを返す</returns>
    Private Function canAcceptNum(ByRef ColumnName As String, ByRef rowIndex As Integer) As Boolean
        ' Passes only an integer above zero: "12" passes, while "0", "-2" and text that does not
        ' parse fail.
        canAcceptNum = AppGlobal.Format.TryParseInteger(Me.DGVSign.Rows(rowIndex).Cells(ColumnName).Value)

        If canAcceptNum Then
            If CInt(Me.DGVSign.Rows(rowIndex).Cells(ColumnName).Value) <= 0 Then
                canAcceptNum = False
            End If
        End If

    End Function

    ''' <summary>
    ''' 必須項目に入力がされているか否かを確認する
    ''' </summary>
    ''' <param name="ColumnName">チェックするDataGridViewの列名</param>
    ''' <param name="rowIndex">チェックする行番号</param>
    ''' <returns>必須項目すべてに入力がある場合にTRUEを返す</returns>
    Private Function canAcceptDay(ByRef ColumnName As String, ByRef rowIndex As Integer) As Boolean
        ' Only whether the cell value parses as a date, as decided by
        ' AppGlobal.Format.TryParseDate.
        canAcceptDay = AppGlobal.Format.TryParseDate(Me.DGVSign.Rows(rowIndex).Cells(ColumnName).Value)

    End Function

    ''' <summary>
    ''' エラーメッセージを作成する
    ''' </summary>
    ''' <param name="wErrorColumns">エラー情報配列</param>
    ''' <param name="wMessage">不正・未入力メッセージ</param>
    ''' <returns>エラーメッセージ</returns>
    Protected Function GetNotInputColumnsName(ByRef wErrorColumns As ArrayList, ByRef wMessage As String) As String
        ' Builds "header・header…が<message>です。" from the indexes, each header once. For example,
        ' [3, 1, 3] sorts to [1, 3, 3] and gives "簿冊・行番号が未入力です。". An empty list gives an empty
        ' string.
        Dim returnMessage As String = String.Empty

        '重複削除処理
        wErrorColumns.Sort()
        ' After the sort, an entry equal to the next one is skipped, so only the last copy of each
        ' index adds its header.
        For checkDub As Integer = 0 To wErrorColumns.Count - 1
            If Not (checkDub < wErrorColumns.Count - 1 AndAlso wErrorColumns(checkDub).Equals(wErrorColumns(checkDub + 1))) Then
                returnMessage &= "" & Me.DGVSign.Columns(CType(wErrorColumns(checkDub), Integer)).HeaderText & "・"
            End If
        Next
        If returnMessage.Length > 0 Then
            ' Drops the trailing "・" before adding the message.
            returnMessage = "" & returnMessage.Substring(0, returnMessage.Length - 1) & "が" & wMessage & "です。"
        End If

        Return returnMessage
    End Function


    ''' <summary>
    ''' Replaces all stored records for the voter with the grid contents: one DELETE for the voter
    ''' key, then one INSERT per kept row, all run by canSqlCommand.
    ''' </summary>
    Protected Function CanSqlCreate() As Boolean
        Dim SuccessCheck As Boolean = True
        Dim wSqlArray As New ArrayList
        Dim wStrSQL As String

        ' The DELETE matches the same three key columns that GetSignInfo reads by.
        wStrSQL = "DELETE FROM [署名簿情報]"
        wStrSQL &= " WHERE [個人番号] = " & Me.GetLong(Me.DataVoter("個人番号")) & ""
        wStrSQL &= " AND [名簿区分] = '" & Me.ToSqlText(Me.GetString(Me.DataVoter("名簿区分"))) & "'"
        wStrSQL &= " AND [執行日] = " & Me.GetSqlDayValue(Me.GetDate(Me.DataVoter("執行日")))
        wSqlArray.Add(wStrSQL)

        Dim i As Integer
        For i = 0 To Me.DGVSign.Rows.Count - 1
            ' Only the last row is tested. When it lacks a required number it is taken as the
            ' blank entry row and left out, and every other row is inserted as it stands.
            ' CanAccept also moves the current cell and adds to wErrorColumns on each call.
            If Not Me.CanAccept(Me.DGVSign.Rows.Count - 1) Then
                If i.Equals(Me.DGVSign.Rows.Count - 1) Then
                    Exit For
                End If
            End If

            ' The column list order must match the order in which the VALUES parts are appended
            ' below.
            wStrSQL = "INSERT INTO [署名簿情報](" +
            "[個人番号],[名簿区分],[執行日]"
            wStrSQL &= ",[処理ID],[署名簿記入日]"
            wStrSQL &= ",[簿冊番号],[頁番号],[行番号]"
            wStrSQL &= ",[照合],[署名簿受付日],[署名簿処理端末]"
            wStrSQL &= ",[相違点],[代筆氏名],[代筆住所],[代筆生年月日],[代筆名簿番号],[代筆相違点],[代筆照合]"
            wStrSQL &= ",[UpdateTime],[UpdateUser])"
            wStrSQL &= "VALUES(" _
                & Me.GetLong(Me.DataVoter("個人番号")) _
                & ",'" & Me.ToSqlText(Me.GetString(Me.DataVoter("名簿区分"))) _
                & "'," & Me.GetSqlDayValue(Me.GetDate(Me.DataVoter("執行日"))) & ","
            ' The row's No is written unquoted as 処理ID.
            wStrSQL &= "" & CStr(Me.DGVSign.Rows(i).Cells("colNum").Value) & ","
            '署名簿記入日
            If Me.DGVSign.Rows(i).Cells("colSignDay").Value Is Nothing Then
                ' An empty sign day is stored as Date.MinValue formatted by GetSqlDayValue.
                wStrSQL &= "" & Me.GetSqlDayValue(Date.MinValue) & " ,"
            ElseIf Me.DGVSign.Rows(i).Cells("colSignDay").Value.Equals("") Then
                wStrSQL &= "" & Me.GetSqlDayValue(Date.MinValue) & " ,"
            Else
                wStrSQL &= "" & Me.GetSqlDayValue(CDate(Me.DGVSign.Rows(i).Cells("colSignDay").Value)) & ","
            End If
            '簿冊番号
            If Me.DGVSign.Rows(i).Cells("colBook").Value Is Nothing Then
                ' An empty book number is stored as Integer.MinValue, which ShowDataAcceptDGV then
                ' hides as a negative value.
                wStrSQL &= "" & Integer.MinValue & ","
            Else
                wStrSQL &= "" & CInt(Me.DGVSign.Rows(i).Cells("colBook").Value) & ","
            End If
            '頁番号
            If Me.DGVSign.Rows(i).Cells("colPage").Value Is Nothing Then
                ' Same Integer.MinValue rule for an empty page.
                wStrSQL &= "" & Integer.MinValue & ","
            Else
                wStrSQL &= "" & CInt(Me.DGVSign.Rows(i).Cells("colPage").Value) & ","
            End If
            '行番号
            If Me.DGVSign.Rows(i).Cells("colLine").Value Is Nothing Then
                ' Same Integer.MinValue rule for an empty line.
                wStrSQL &= "" & Integer.MinValue & ","
            Else
                wStrSQL &= "" & CInt(Me.DGVSign.Rows(i).Cells("colLine").Value) & ","
            End If
            ' A 照合 value that is not an integer is written as null.
            wStrSQL &= "" & Me.ToSqlNumber(CStr(Me.DGVSign.Rows(i).Cells("colCompare").Value)) & ","
            If Me.DGVSign.Rows(i).Cells("colAcceptDay").Value Is Nothing Then
                ' An empty accept day is stored as Date.MinValue, as the sign day is.
                wStrSQL &= "" & Me.GetSqlDayValue(Date.MinValue) & " ,"
            ElseIf Me.DGVSign.Rows(i).Cells("colAcceptDay").Value.Equals("") Then
                wStrSQL &= "" & Me.GetSqlDayValue(Date.MinValue) & " ,"
            Else
                wStrSQL &= "" & Me.GetSqlDayValue(CDate(Me.DGVSign.Rows(i).Cells("colAcceptDay").Value)) & ","
            End If
            ' The terminal name is quoted by GetSqlStringValue.
            wStrSQL &= "" & Me.GetSqlStringValue(Me.DGVSign.Rows(i).Cells("colDealingTerminal").Value) & ","
            ' Free text is quoted, with single quotes doubled by ToSqlText.
            wStrSQL &= "'" & Me.ToSqlText(CStr(Me.DGVSign.Rows(i).Cells("colDiff").Value)) & "',"
            wStrSQL &= "'" & Me.ToSqlText(CStr(Me.DGVSign.Rows(i).Cells("colToWrite").Value)) & "',"
            Dim dataTemp As String = Convert.ToString(DGVSign.Rows(i).Cells("colToWrite2").Value)
            Dim arr As String()
            ' Splits the "$"-joined proxy fields saved in colToWrite2.
            arr = (dataTemp).Split("$"c)
            If arr.Length = 5 Then
                wStrSQL &= "'" & Me.ToSqlText(arr(0)) & "',"  '住所
                wStrSQL &= "'" & Me.ToSqlText(arr(1)) & "',"  '生年月日
                wStrSQL &= "'" & Me.ToSqlText(arr(2)) & "',"  '名簿番号
                wStrSQL &= "'" & Me.ToSqlText(arr(3)) & "',"  '相違点
                Dim kensato As String = arr(4)  '突合結果
                ' In VB, comparing a String with Nothing using = treats Nothing as an empty
                ' string, so both a missing and an empty 照合 field are written as null.
                If kensato = Nothing Then
                    wStrSQL &= "null,"
                Else
                    wStrSQL &= "" & Me.ToSqlNumber(arr(4)) & ","
                End If
            Else
                ' Any part count other than five writes four empty strings and a null 照合.
                wStrSQL &= "'','','','',null,"
            End If
            ' UpdateTime comes from the server-side expression in GetServerNowSql, and UpdateUser
            ' is the escaped user ID.
            wStrSQL &= "" + AppGlobal.DB.GetServerNowSql & ",'" & Me.ToSqlText(AppGlobal.User.UserID) & "')"
            wSqlArray.Add(wStrSQL)
        Next i

        ' The result reports whether the SQL batch was committed.
        If Not Me.canSqlCommand(wSqlArray) Then
            SuccessCheck = False
        End If

        Return SuccessCheck

    End Function

    ''' <summary>
    ''' Pairs each transaction with the command at the same index and runs the whole SQL list, in
    ''' order, on every pair. All transactions are then committed when no exception occurred, or all
    ''' are rolled back.
    ''' </summary>
    Private Function canSqlCommand(ByRef wSqlArray As ArrayList) As Boolean
        Dim success As Boolean = True
        Dim transaction() As DbTransaction = Nothing
        Dim cm() As DbCommand = Nothing
        Dim trIndex As Integer
        Dim cmIndex As Integer
        Dim wIndex As Integer
        Try
            AppGlobal.DB.OpenConnection(False)
            ' Serializable isolation keeps the delete and the re-inserts from interleaving with
            ' other updates of the same rows.
            transaction = AppGlobal.DB.GetDataTransaction(IsolationLevel.Serializable)
            cm = AppGlobal.DB.GetDataCommand
            For trIndex = 0 To transaction.Length - 1
                cm(trIndex).Transaction = transaction(trIndex)
            Next
            'SQLを発行
            '全トランザクションに対し処理する
            For cmIndex = 0 To transaction.Length - 1
                For wIndex = 0 To wSqlArray.Count - 1
                    ' Statements run in list order, so the DELETE comes before the INSERTs.
                    cm(cmIndex).CommandText = (wSqlArray(wIndex))
                    'SQL発行
                    cm(cmIndex).ExecuteNonQuery()
                    If Not success Then
                        Me.ShowErrorBox(AppGlobal.User, "署名簿情報を更新できませんでした。", Nothing, cm(cmIndex))
                        Exit For
                    End If
                Next
            Next
        Catch ex As MessageDialogErrorException
            ' Any exception marks the batch as failed, which leads to rollback below.
            Me.ShowErrorBox(AppGlobal.User, "署名簿情報の更新中にエラーが発生しました。", ex)
            success = False
        Catch ex As Exception
            Me.ShowErrorBox(AppGlobal.User, "署名簿情報の更新中にエラーが発生しました。", ex)
            success = False
        End Try

        'トランザクション処理を行ったか
        Try
            ' Because the DELETE shares the transaction with the INSERTs, a failed INSERT also
            ' rolls back the DELETE and the stored rows stay as they were.
            If transaction IsNot Nothing Then
                For wIndex = 0 To transaction.Length - 1
                    If success Then
                        transaction(wIndex).Commit()
                    Else
                        transaction(wIndex).Rollback()
                    End If
                Next
            End If
        Catch ex As Exception
            ' A failure during commit or rollback is reported and makes the result False.
            Me.ShowErrorBox(AppGlobal.User, "更新処理中にエラーが発生しました。", ex)
            success = False
        End Try

        ' The connection is closed only when it is open, whatever happened above.
        If AppGlobal.DB.IsOpened Then
            AppGlobal.DB.CloseConnection(False)
        End If

        ' Commands and transactions are disposed and their references cleared after closing.
        If cm IsNot Nothing Then
            For cmIndex = 0 To cm.Length - 1
                cm(cmIndex).Dispose()
                cm(cmIndex) = Nothing
            Next
            cm = Nothing
        End If
        If transaction IsNot Nothing Then
            For trIndex = 0 To transaction.Length - 1
                transaction(trIndex).Dispose()
                transaction(trIndex) = Nothing
            Next
            transaction = Nothing
        End If

        Return success

    End Function

    ''' <summary>
    ''' F3ボタン押下時の制御
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Protected Overrides Sub OnFunction03Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Clears the Ctrl state of the function buttons before the F3 clear.
        Me.FunctionButtons.IsCtrlDown = False

        ' Asks for confirmation only when the system setting is on, data is shown, and it has not
        ' been accepted yet.
        If AppGlobal.System.AcceptClearAttention AndAlso _
            (Me.State = FormAcceptStateKind.DATA And _
            Not Me.IsAccept) Then
            ' Replace removes the two-character text \n from the caption, since VB strings treat
            ' it literally.
            If Not AppGlobal.Msg.Show( _
                Me, MessageID.OTHERQUS画面消去確認F3, Me.BtnAccept.Text, Me.TextF03.Replace("\n", String.Empty).Trim) Then
                'キャンセル
                Exit Sub
            End If
        End If

        'クリア処理を行う
        Me.IsAccept = False
        ' Clears the screen, puts focus on the kana name box and returns to the no-data state.
        Me.ClearControls()
        Me.TxtNameKana.Select()
        Me.State = FormAcceptStateKind.NODATA

    End Sub

    ''' <summary>
    ''' F4ボタン押下時の制御
    ''' </summary>
    ''' <param name="sender">オブジェクト</param>
    ''' <param name="e">イベント</param>
    Protected Overrides Sub OnFunction04Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Same confirmation rule as F3. Unlike F3, this handler does not reset IsAccept or the
        ' Ctrl state.
        If AppGlobal.System.AcceptClearAttention AndAlso _
            (Me.State = FormAcceptStateKind.DATA And _
            Not Me.IsAccept) Then
            If Not AppGlobal.Msg.Show( _
                Me, MessageID.OTHERQUS画面消去確認F4, Me.BtnAccept.Text, Me.TextF04.Replace("\n", String.Empty).Trim) Then
                'キャンセル
                Exit Sub
            End If
        End If

        'クリア処理を行う
        Me.ClearControls()
        ' After clearing, focus goes to the birthday box instead of the kana name box.
        Me.TxtBirthday.Select()
        Me.State = FormAcceptStateKind.NODATA

    End Sub

    ''' <summary>
    ''' 署名簿情報テーブルにて削除対象のレコード以外で該当する値が入力されているか
    ''' 否かを返す
    ''' </summary>
    ''' <param name="wExcludeRowIndex">削除対象の行番号</param>
    ''' <returns>重複がない場合にTRUEを返す</returns>
    Protected Function IsSignUnregistered(ByRef wExcludeRowIndex As Integer) As Boolean
        ' Returns False when any other stored record already uses the book, page and line of a
        ' grid row, or when a query fails. It marks the first conflicting row.
        Dim ExistCheckOK As Boolean = True
        Dim wBook As Integer
        Dim wPage As Integer
        Dim wLine As Integer
        Dim sqlList As New ArrayList
        Dim checkExistCount As Integer
        Dim data As DataTable
        Dim wSqlStr As String = String.Empty

        '各処理ID毎に文字列を生成する
        For rowIndex As Integer = 0 To Me.DGVSign.Rows.Count - 1

            '処理ID毎に入力された内容を取得する
            If Me.GetString(Me.DGVSign.Rows(rowIndex).Cells("colBook").Value) = "" Then
                ' An empty cell is compared as Integer.MinValue, the same value CanSqlCreate
                ' stores for an empty cell.
                wBook = Integer.MinValue
            Else
                ' The cell value is converted implicitly to Integer.
                wBook = Me.DGVSign.Rows(rowIndex).Cells("colBook").Value
            End If
            If Me.GetString(Me.DGVSign.Rows(rowIndex).Cells("colPage").Value) = "" Then
                wPage = Integer.MinValue
            Else
                wPage = Me.DGVSign.Rows(rowIndex).Cells("colPage").Value
            End If
            If Me.GetString(Me.DGVSign.Rows(rowIndex).Cells("colLine").Value) = "" Then
                wLine = Integer.MinValue
            Else
                wLine = Me.DGVSign.Rows(rowIndex).Cells("colLine").Value
            End If

            ' Each query matches either this voter's record with another 処理ID at the same
            ' position, or any record of another voter at the same position.
            wSqlStr = "SELECT * FROM 署名簿情報"

            'サーバー側に現在追加しようとしているレコード以外で該当する値が存在するか
            wSqlStr &= " WHERE " + _
                            "(NOT 処理ID = " & CStr(Me.DGVSign.Rows(rowIndex).Cells("colNum").Value) & ""
            wSqlStr &= " AND 簿冊番号 = " & wBook & ""
            wSqlStr &= " AND 頁番号 = " & wPage & ""
            wSqlStr &= " AND 行番号 = " & wLine & ""
            wSqlStr &= " AND 個人番号 = " & Me.GetLong(Me.DataVoter("個人番号")) & ")"

            wSqlStr &= " OR"

            wSqlStr &= " (簿冊番号 = " & wBook & ""
            wSqlStr &= " AND 頁番号 = " & wPage & ""
            wSqlStr &= " AND 行番号 = " & wLine & ""
            wSqlStr &= " AND NOT 個人番号 = " & Me.GetLong(Me.DataVoter("個人番号")) & ")"

            sqlList.Add(wSqlStr)
        Next rowIndex

        ' Integer.MinValue means no row is left out. Otherwise the query of the row being deleted
        ' is removed from the list.
        If Not wExcludeRowIndex.Equals(Integer.MinValue) Then
            sqlList.RemoveAt(wExcludeRowIndex)
        End If

        '既にレコードに追加された各処理ID毎の文字列で順次検索する
        For checkExistCount = 0 To sqlList.Count - 1
            ' Queries run in list order and stop at the first conflict.
            data = Me.getTableData(CStr(sqlList(checkExistCount)), "署名簿情報検索中にエラーが発生しました。")
            ' A failed query counts as a conflict, so a delete is refused when the check cannot
            ' run.
            If data Is Nothing Then Return False
            If data.Rows.Count > 0 Then
                ' The query of the dropped row is gone from the list, so later queries sit one
                ' place above their grid row.
                Dim gridRow As Integer = checkExistCount
                ' For example, with row 1 left out, list entry 0 is grid row 0 and list entry 1 is
                ' grid row 2.
                If Not wExcludeRowIndex.Equals(Integer.MinValue) AndAlso checkExistCount >= wExcludeRowIndex Then gridRow += 1
                Me.DGVSign.Select()
                Me.Refresh()
                ' Marks the conflicting row's book cell so the user sees which row is at fault.
                Me.DGVSign.CurrentCell = Me.DGVSign(Me.DGVSign.Columns("colBook").Index, gridRow)
                Me.DGVSign.Rows(gridRow).Selected = True
                ExistCheckOK = False
                Exit For
            End If
        Next checkExistCount

        Return ExistCheckOK

    End Function

    ''' <summary>
    ''' 検索用のDataTableを取得する
    ''' </summary>
    ''' <param name="wSqlStr">検索文字列</param>
    ''' <param name="ErrorMessage">検索失敗時に表示するエラーメッセージ</param>
    ''' <returns>検索結果のDataTable。検索に失敗した場合Nothing。</returns>
    Private Function getTableData(ByRef wSqlStr As String, ByRef ErrorMessage As String) As DataTable
        ' Returns Nothing without a message when the database object is missing or not created.
        ' IsSignUnregistered treats that result as failure.
        getTableData = Nothing
        If AppGlobal.DB Is Nothing Then Exit Function
        If Not AppGlobal.DB.IsCreated Then Exit Function

        Try
            getTableData = AppGlobal.DB.GetDataTable(wSqlStr)
        Catch ex As Exception
            ' Shows the given message with the SQL text, and returns Nothing after disposing any
            ' partial table.
            Me.ShowErrorBox(AppGlobal.User, ErrorMessage, ex, wSqlStr)
            If getTableData IsNot Nothing Then
                getTableData.Dispose()
                getTableData = Nothing
            End If
        End Try

    End Function


#End Region

#End Region

End Class
