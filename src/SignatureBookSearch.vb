' Searches signature-book entries and registers or updates them in the DGVSign grid, building on a
' base accept form. Every constructor passes into the thirteen-argument one, which stores the
' search defaults; Initialize later sets this form up as a 期日前 accept form and copies those
' defaults into the search boxes. Function keys open a memo, a correction dialog whose book, page
' and line feed a new search, and a report selector. Accept checks the grid in stages (one valid
' row, 代筆無効, bad input, rows that cannot be accepted, duplicates) before CanSqlCreate. On success
' it stores the last row's book and line in BookNum and JGyo.
Option Compare Text
Option Explicit On
Option Strict On
Public Class 署名簿_検索登録

#Region "メンバ変数"
    ''' <summary>
    ''' Search-box defaults taken from the constructor; they stay unused until Initialize writes
    ''' them into the base form's text boxes.
    ''' </summary>
    Private mDefaultPollsCode, _
     mDefaultBookNum, _
     mDefaultPageNum, _
     mDefaultLineNum, _
     mDefaultSexCode, _
     mDefaultExeDayID, _
     mDefaultNameKana, _
     mDefaultBirthday As String
    Private mDefaultAcceptDay As DateTime
    ''' <summary>
    ''' When True, the constructor selects BtnSearch.
    ''' </summary>
    Private mFromAftSerch As Boolean
#End Region


#Region "コンストラクタ"
    ''' <summary>
    ''' Passes Long.MinValue, an empty list kind code and DateTime.MinValue for both dates, with no
    ''' search defaults.
    ''' </summary>
    Public Sub New()
        MyClass.New(Long.MinValue, String.Empty, DateTime.MinValue, DateTime.MinValue)
    End Sub
    ''' <summary>
    ''' Keeps the given key values but leaves every search default empty and mFromAftSerch False.
    ''' </summary>
    Public Sub New(ByVal lngPersonNumber As Long, ByVal strListKindCode As String, ByVal datExecuteDay As DateTime, _
                   ByVal datAcceptDay As DateTime)
        MyClass.New(lngPersonNumber, strListKindCode, datExecuteDay, datAcceptDay, _
        String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, _
        String.Empty, String.Empty, False)
    End Sub
    Public Sub New(ByVal lngPersonNumber As Long, _
                   ByVal strListKindCode As String, _
                   ByVal datExecuteDay As DateTime, _
                   ByVal datAcceptDay As DateTime, _
                   ByVal blnFromAftSerch As Boolean)
        MyClass.New(lngPersonNumber, strListKindCode, datExecuteDay, datAcceptDay, _
    String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, String.Empty, _
    String.Empty, String.Empty, blnFromAftSerch)
    End Sub

    Public Sub New(ByVal lngPersonNumber As Long, _
                   ByVal strListKindCode As String, _
                   ByVal datExecuteDay As DateTime, _
                   ByVal datAcceptDay As DateTime, _
      ByVal strPollsCode As String, _
      ByVal strBookNum As String, _
      ByVal strPageNum As String, _
      ByVal strLineNum As String, _
      ByVal strSexCode As String, _
      ByVal strExeDayID As String, _
      ByVal strNameKana As String, _
      ByVal strBirthday As String, _
      ByVal blnFromAftSerch As Boolean)

        ' The person number, list kind code and execute day go to the base form; the accept day
        ' and search values are only held here.
        MyBase.New( _
        lngPersonNumber, _
        strListKindCode, _
        datExecuteDay _
        )

        mDefaultAcceptDay = datAcceptDay
        mDefaultPollsCode = strPollsCode
        mDefaultBookNum = strBookNum
        mDefaultPageNum = strPageNum
        mDefaultLineNum = strLineNum
        mDefaultSexCode = strSexCode
        mDefaultExeDayID = strExeDayID
        mDefaultNameKana = strNameKana
        mDefaultBirthday = strBirthday
        mFromAftSerch = blnFromAftSerch

        If mFromAftSerch Then
            Me.BtnSearch.Select()
        End If


        InitializeComponent()
    End Sub
#End Region

#Region "イベントオーバーライド"
    ''' <summary>
    ''' These overrides only forward to the base class; Initialize calls each one once with the
    ''' form's current values.
    ''' </summary>
    Protected Overrides Sub OnChangeState(ByRef value As FormAcceptStateKind)
        MyBase.OnChangeState(value)

    End Sub
    Protected Overrides Sub OnChangeTextFocusBackColor(ByRef colFocus As System.Drawing.Color)
        MyBase.OnChangeTextFocusBackColor(colFocus)
    End Sub
    Protected Overrides Sub OnChangeTextFocusForeColor(ByRef colFocus As System.Drawing.Color)
        MyBase.OnChangeTextFocusForeColor(colFocus)
    End Sub
    Protected Overrides Sub OnChangeThemaSubBackColor(ByRef colThema As System.Drawing.Color)
        MyBase.OnChangeThemaSubBackColor(colThema)
    End Sub
    Protected Overrides Sub OnChangeThemaSubForeColor(ByRef colThema As System.Drawing.Color)
        MyBase.OnChangeThemaSubForeColor(colThema)
    End Sub
    Protected Overrides Sub OnChangeThemaSubFocusColor(ByRef colThema As System.Drawing.Color)
        MyBase.OnChangeThemaSubFocusColor(colThema)
    End Sub

    Protected Overrides Sub OnFunction06Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ShowMemo()
    End Sub

    Protected Overrides Sub OnFunction08Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The correction dialog is opened with an empty kana name and birthday.
        Dim FormH1410 As 署名簿_補正登録
        Dim kanaName, birthDay As String
        kanaName = String.Empty
        birthDay = String.Empty

        FormH1410 = New 署名簿_補正登録(kanaName, birthDay)
        FormH1410.ShowDialog()

        ' The search is refilled only when book, page and line all came back; with And, all three
        ' checks always run. Any dialog result still ends in Dispose.
        If FormH1410.ResultBook IsNot Nothing And FormH1410.ResultPage IsNot Nothing And FormH1410.ResultLine IsNot Nothing Then
            Me.ClearControls()

            MyBase.TxtPollsCode.Text = FormH1410.ResultTok
            MyBase.TxtBookNum.Text = FormH1410.ResultBook
            MyBase.TxtPageNum.Text = FormH1410.ResultPage
            MyBase.TxtLineNum.Text = FormH1410.ResultLine
            ' IsSearchAgain is set before PerformClick so the re-run search is marked as a repeat.
            ' ClearControls first empties the grid, so old rows do not mix with the new result.
            MyBase.IsSearchAgain = True
            MyBase.BtnSearch.PerformClick()

        End If
        FormH1410.Dispose()

    End Sub

    Protected Overrides Sub OnFunction11Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim datExecuteDay As DateTime
        Dim strListKindCode As String
        ' With data loaded, the report uses the loaded record's key; otherwise it uses the
        ' election's single execute day and list kind. If either is unset, no report opens.
        If MyBase.State = FormAcceptStateKind.DATA Then
            datExecuteDay = MyBase.KeyExecuteDay
            strListKindCode = MyBase.KeyListKindCode
        Else
            datExecuteDay = AppGlobal.Election.OnlyExecuteDay
            strListKindCode = AppGlobal.Election.OnlyListKindCode
        End If
        If datExecuteDay = DateTime.MinValue Then Exit Sub
        If strListKindCode.Length < 1 Then Exit Sub

        FormSelector.Show_署名簿帳票(datExecuteDay, Me)
        MyBase.SetDefaultSearchFocus()
    End Sub

    Private WithEvents mFormJournal As Journal = Nothing

    Protected Overrides Function Accept(ByRef bolAccept As Boolean, ByRef bolPrintLabel As Boolean) As Boolean

        Dim blnAns As Boolean = True '登録可能データ有無
        Dim blnAns_K As Boolean = False
        Dim errColumn As Integer
        Dim errRow As Integer = 0
        Dim checkRow As Integer
        Dim strArray() As String
        Dim ErrMessage As String
        Dim ErrMessage2 As String
        Dim ErrKind As String = String.Empty
        Dim rowIndex As Integer
        Dim lastCheckRow As Integer
        Dim intLastRow As Integer

        errColumn = 0
        Me.wErrorColumns = New ArrayList

        Dim hasValidRow As Boolean = False

        lastCheckRow = Me.DGVSign.Rows.Count - 1

        JGyo = "" '初期化

        ' If the last row cannot be accepted, it is treated as the search row and left out of the
        ' first loop.
        If Not CanAccept(Me.DGVSign.Rows.Count - 1) Then
            lastCheckRow = lastCheckRow - 1  '最終行は検索行とする
        End If
        ' CanAccept records the missing numbers; they are reported below as 未入力, not as 不正.
        Me.wErrorColumns = New ArrayList

        For rowIndex = 0 To lastCheckRow
            ' Only one row may have colCompare "0". The first such row sets hasValidRow, and any
            ' later one stops Accept.
            If hasValidRow And Me.DGVSign.Rows(rowIndex).Cells("colCompare").Value.Equals("0") Then
                Me.ShowInformationBox(Me, "有効な署名を複数登録することはできません。")
                Return False
            Else
                If Me.DGVSign.Rows(rowIndex).Cells("colCompare").Value.Equals("0") Then
                    hasValidRow = True
                End If
            End If

            ' colToWrite2 holds '$'-separated parts, and the fifth one is checked only when there
            ' are exactly five. For example, "a$b$c$d$1" on a "0" row is refused. "a$b$c$d$0" or
            ' "a$b$c$d$" passes, and a four-part value is never checked.
            strArray = Convert.ToString(Me.DGVSign.Rows(rowIndex).Cells("colToWrite2").Value).Split("$"c)

            If strArray.Length = 5 Then
                If Me.DGVSign.Rows(rowIndex).Cells("colCompare").Value.Equals("0") Then
                    If Not strArray(4) = "0" And Not strArray(4) = "" Then
                        Me.ShowInformationBox(Me, "「代筆無効」では「有効」には出来ません。")
                        Return False
                    End If
                End If
            End If
        Next

        ' Walking downward leaves errRow on the lowest-index row that fails IsInputData, so the cursor
        ' goes to the first bad row; if none fail, errRow stays 0.
        For checkRow = Me.DGVSign.Rows.Count - 1 To 0 Step -1
            If Me.IsInputData(checkRow) Then
            Else
                errRow = checkRow
                ' The cursor keeps the column that is current now, not the column that failed.
                errColumn = Me.DGVSign.CurrentCell.ColumnIndex
            End If
        Next checkRow

        ' The 不正 message comes from whatever wErrorColumns holds after the IsInputData pass; any
        ' entry stops Accept here.
        ErrMessage = Me.GetNotInputColumnsName(Me.wErrorColumns, "不正")
        If ErrMessage.Length > 0 Then
            Me.ShowInformationBox(Me, "" & ErrMessage & "")
            Me.DGVSign.Select()
            Me.Refresh()
            Me.DGVSign.CurrentCell = Me.DGVSign(errColumn, errRow)
            Me.DGVSign.Rows(errRow).Selected = True

            Return False
        End If


        intLastRow = Me.DGVSign.Rows.Count - 1
        If Not Me.CanAccept(intLastRow) Then
            blnAns = False
            ' blnAns_K is only ever set here: the last row fails CanAccept, and both its book and
            ' line read as zero or less through GetInteger.
            If Me.GetInteger(Me.DGVSign.Rows(intLastRow).Cells("colBook").Value) <= 0 AndAlso Me.GetInteger(Me.DGVSign.Rows(intLastRow).Cells("colLine").Value) <= 0 Then
                blnAns_K = True
            End If
            ErrKind = ErrKind + "登録"
            errRow = intLastRow
            errColumn = Me.DGVSign.CurrentCell.ColumnIndex
        End If

        ' Goes up from the second-last row. errRow ends on the lowest failing row. ErrKind gains
        ' "更新" only once: "登録・更新" if the last row also failed, or plain "更新" if not.
        For rowIndex = Me.DGVSign.Rows.Count - 2 To 0 Step -1
            If Not Me.CanAccept(rowIndex) Then
                If ErrKind.Length > 0 And Not ErrKind.Contains("・") Then
                    ErrKind = ErrKind + "・"
                End If
                If Not ErrKind.Contains("更新") Then
                    ErrKind = ErrKind + "更新"
                    blnAns = False
                    ' This Nothing check runs only for the first failing row found, which has the
                    ' highest index, because later rows skip it once ErrKind contains "更新".
                    If Me.DGVSign.Rows(rowIndex).Cells("colBook").Value Is Nothing Or Me.DGVSign.Rows(rowIndex).Cells("colLine").Value Is Nothing Then
                        blnAns_K = False
                    End If
                End If
                errRow = rowIndex
                errColumn = Me.DGVSign.CurrentCell.ColumnIndex
            End If
        Next

        ErrMessage2 = Me.GetNotInputColumnsName(Me.wErrorColumns, "未入力")
        ' More than one row with blnAns_K set asks for confirmation to update; declining returns
        ' False with the cursor on row errRow.
        If Not blnAns And blnAns_K And Me.DGVSign.Rows.Count - 1 > 0 Then
            If Not Me.ShowQuestionBox(Me, "登録済みの署名情報の更新を行います、よろしいですか？", False) Then
                Me.DGVSign.Select()
                Me.Refresh()
                Me.DGVSign.CurrentCell = Me.DGVSign(errColumn, errRow)
                Me.DGVSign.Rows(errRow).Selected = True

                Return False
            End If
        ElseIf Not blnAns Then
            ' ErrKind names the refused action, and ErrMessage2 lists the 未入力 columns that
            ' CanAccept recorded.
            Me.ShowInformationBox(Me, "" & ErrKind & "を行うことのできる署名簿情報がありません。↓↓" & ErrMessage2 & "")
            Me.DGVSign.Select()
            Me.Refresh()
            Me.DGVSign.CurrentCell = Me.DGVSign(errColumn, errRow)
            Me.DGVSign.Rows(errRow).Selected = True
            Return False
        End If
        ' Integer.MinValue is passed to IsSignUnregistered; the wording of the duplicate message follows
        ' whether the page column is shown.
        blnAns = Me.IsSignUnregistered(Integer.MinValue)
        If Not blnAns Then
            If Me.DGVSign.Columns("colPage").Visible = True Then
                Me.ShowInformationBox(Me, "入力された簿冊番号・頁番号・行番号はすでに登録されています。")
            Else
                Me.ShowInformationBox(Me, "入力された簿冊番号・行番号はすでに登録されています。")
            End If
            Return blnAns
        End If

        blnAns = Me.CanSqlCreate()

        ' IsSearchAgain follows the CanSqlCreate result, so the next search counts as a repeat
        ' only after a successful accept.
        IsSearchAgain = blnAns

        If blnAns Then

            ' Both values come from the last grid row; intLastRow still equals Rows.Count - 1
            ' because no rows were removed.
            BookNum = Me.GetInteger(Me.DGVSign.Rows(Me.DGVSign.Rows.Count - 1).Cells("colBook").Value)
            JGyo = Convert.ToString(Me.DGVSign.Rows(intLastRow).Cells("colLine").Value)

        End If
        Return blnAns
    End Function
    Protected Overrides Sub ClearControls()
        ' The grid rows are cleared before the base controls so no old signature rows outlive a
        ' reset.
        Me.DGVSign.Rows.Clear()
        MyBase.ClearControls()
    End Sub

#End Region

#Region "メソッドオーバーライド"
    ''' <summary>
    ''' Accept kind, trace flag and person-number setting are set before MyBase.Initialize. The
    ''' overrides are then called with the current state and colours, and only after that do the
    ''' stored defaults go into the search boxes.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.FORM_ACCEPT_KIND = FormBasisAcceptBase.AcceptKind.期日前
        MyBase.TRACE_ACTION_LOG = True
        MyBase.SHOW_PERSON_NUMBER = AppGlobal.System.ShowPersonNumberBefore
        MyBase.Initialize(Me, MyBase.Index)
        Me.OnChangeState(Me.State)
        Me.OnChangeTextFocusBackColor(Me.TextFocusBackColor)
        Me.OnChangeTextFocusForeColor(Me.TextFocusForeColor)
        Me.OnChangeThemaSubBackColor(Me.ThemaSubBackColor)
        Me.OnChangeThemaSubForeColor(Me.ThemaSubForeColor)
        Me.OnChangeThemaSubFocusColor(Me.ThemaSubFocusColor)

        MyBase.TxtPollsCode.Text = mDefaultPollsCode
        MyBase.TxtBookNum.Text = mDefaultBookNum
        MyBase.TxtPageNum.Text = mDefaultPageNum
        MyBase.TxtLineNum.Text = mDefaultLineNum
        MyBase.TxtSexCode.Text = mDefaultSexCode
        MyBase.TxtExeDayID.Text = mDefaultExeDayID
        MyBase.TxtNameKana.Text = mDefaultNameKana
        MyBase.TxtBirthday.Text = mDefaultBirthday

        ' The selection column of the election list is hidden.
        MyBase.DgvElectionList.Columns("colSelect").Visible = False

    End Sub
    Protected Overrides Function ShowDataAccept(ByRef datVoter As DataRow, _
                                                ByRef datChanges As DataTable, _
                                                ByRef datVoteInfo As DataTable, _
                                                ByRef datTicket As DataTable, _
                                                ByRef staVoter As InfoVoterState, _
                                                ByRef staElections() As InfoElectionState, _
                                                ByRef intDefaultID As Integer) As Boolean
        Dim blnAns As Boolean
        blnAns = MyBase.ShowDataAccept(datVoter, _
                                       datChanges, _
                                       datVoteInfo, _
                                       datTicket, _
                                       staVoter, _
                                       staElections, _
                                       intDefaultID _
                                       )

        ' The grid is filled only when the base load succeeds. BtnAccept is enabled whenever the
        ' base load succeeds, even if ShowDataAcceptDGV returns False, whose result is what the
        ' caller gets.
        If blnAns = True Then
            blnAns = Me.ShowDataAcceptDGV(datVoter, datVoteInfo)

            Me.BtnAccept.Enabled = True

        End If

        Return blnAns

    End Function


#End Region

End Class
