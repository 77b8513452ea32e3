Imports System.Globalization

''' <summary>受付画面の状態</summary>
Public Enum FormAcceptStateKind
    ''' <summary>初期化に失敗した</summary>
    INITIALIZE_ERROR
    ''' <summary>選挙人を表示していない</summary>
    NODATA
    ''' <summary>選挙人を表示している</summary>
    DATA
End Enum

''' <summary>ファンクションキーを使える状態</summary>
Public Enum FunctionEnabledKind
    ''' <summary>使わない</summary>
    NONE
    ''' <summary>初期化に失敗していなければ使える</summary>
    NOERROR
    ''' <summary>選挙人を表示しているときだけ使える</summary>
    DATA
    ''' <summary>常に使える</summary>
    ALWAYS
End Enum

''' <summary>選挙人の状態（ShowDataAccept の引数。項目を持ちません）</summary>
Public Class InfoVoterState
End Class

''' <summary>選挙ごとの状態（ShowDataAccept の引数。項目を持ちません）</summary>
Public Class InfoElectionState
End Class

''' <summary>操作記録の画面（中身はありません）</summary>
Public Class Journal
End Class

''' <summary>
''' 選挙人を検索して表示し、登録する受付画面の基底。検索キー（投票区・簿冊・頁・行・性別・執行ID・カナ氏名・生年月日・個人番号）、
''' 選挙人の表示欄、異動履歴、登録ボタン、ファンクションキーを持ちます。F1／検索ボタンで [選挙人台帳] を検索し、
''' 関連する情報を読んで ShowDataAccept で表示します。F5／登録ボタンで Accept を呼び、登録できたら同じ選挙人を表示し直します。
''' </summary>
Public Class FormBasisAccept
    Inherits FormBasisAcceptBase

#Region "コントロール"
    ''' <summary>
    ''' Created in createControls instead of by the designer. Because they are WithEvents, the
    ''' Handles clauses for BtnSearch, BtnAccept and FunctionButtons attach as soon as these fields
    ''' are assigned.
    ''' </summary>
    Friend WithEvents PnlTitle, PnlNumber, PnlPersonal, PnlDetails, PnlAccept As Panel
    Friend WithEvents LblTitle, LblNow, LblMachinePutPlace As Label
    Friend WithEvents LblIcoPollsCode, LblIcoBookNum, LblIcoPageNum, LblIcoLineNum, LblIcoSexCode, LblIcoExeDayID As Label
    Friend WithEvents LblPollsCode, LblBookNum, LblPageNum, LblLineNum, LblSexCode, LblExeDayID As Label
    Friend WithEvents TxtPollsCode As ControlBasisTextboxCodeOnly
    Friend WithEvents TxtBookNum, TxtPageNum, TxtLineNum, TxtSexCode, TxtExeDayID As ControlBasisTextboxNumberOnly
    Friend WithEvents TxtNameKana, TxtNameKanji, TxtSexName, TxtAddress1, TxtAddress2, TxtPersonNumber, TxtFamilyBarcode As ControlBasisTextbox
    Friend WithEvents TxtBirthday, TxtExecuteDay As ControlBasisTextboxDate
    Friend WithEvents LblPollsName, LblNameKanji, LblSex, LblAge, LblAddress1, LblAddress2, LblHomeDeputy, LblCountingName, LblTownName As Label
    Friend WithEvents LblHPersonState, LblHTicketState, LblHAttribute, LblAttribute As Label
    Friend WithEvents LstChangeState, LstTicketState As ControlBasisListBox
    ''' <summary>
    ''' BtnFamily and the two election-list buttons are created hidden.
    ''' </summary>
    Friend WithEvents BtnSearch, BtnAccept, BtnFamily, BtnElectionListNarrow, BtnElectionListWide As ControlBasisButton
    Friend WithEvents DgvElectionList As ControlDataGridView
    Friend WithEvents FunctionButtons As ControlFunctionButtons
    Friend WithEvents LblHPersonNumber, LblFamilyBarcode, LblStateBar, LblPrinter, LblVoterEnabled As Label
#End Region

#Region "フィールド"
    ''' <summary>表示している選挙人（[選挙人台帳] の行）。表示していなければ Nothing。</summary>
    Protected DataVoter As DataRow
    ''' <summary>表示している選挙人を登録した</summary>
    Protected IsAccept As Boolean
    ''' <summary>同じ画面を複数開いたときの番号</summary>
    Protected Index As Integer
    Protected FORM_ACCEPT_KIND As AcceptKind
    Protected TRACE_ACTION_LOG As Boolean
    ''' <summary>個人番号（バーコード）欄を表示する</summary>
    Protected SHOW_PERSON_NUMBER As Boolean
    ''' <summary>検索の既定の入力欄を個人番号（バーコード）欄にする</summary>
    Protected FOCUS_DEFAULT_BARCODE As Boolean
    ''' <summary>表示している選挙人の執行日と名簿区分（開くときに渡されたキー）</summary>
    Protected KeyExecuteDay As Date
    ''' <summary>
    ''' The constructor turns Nothing into an empty string. showVoter overwrites it from each voter
    ''' it displays.
    ''' </summary>
    Protected KeyListKindCode As String
    ''' <summary>ラベル印刷の設定（受付後に印刷する画面が使います）</summary>
    Protected PrintLabelForm, PrintLabel, PrintDeliveryLabel, PrintOathLabelRepresent As Boolean
    Protected PrintOathLabel As OathLabelKind
    Protected LabelLayoutName As String
    ''' <summary>最後に登録した行番号</summary>
    Protected JGyo As String

    ''' <summary>
    ''' Long.MinValue means no voter to show on load; OnLoad checks for exactly this value.
    ''' </summary>
    Private mKeyPersonNumber As Long
    ''' <summary>表示している選挙人の投票情報（ラベルの印字項目に使います）</summary>
    Private mVoteInfo As DataTable
    ''' <summary>
    ''' Written only through the State setter, so every change runs OnChangeState.
    ''' </summary>
    Private mState As FormAcceptStateKind
#End Region

#Region "ファンクションキーの設定（デザイナが設定します）"
    ''' <summary>
    ''' Plain captions exist only for F1, F3, F4, F5, F8 and F11, and Ctrl captions only for F1, F3
    ''' and F4; OnChangeState fixes every other key to an empty caption and NONE. The Enabled
    ''' properties start as NONE, the enum's first member, so a key the designer does not set stays
    ''' disabled.
    ''' </summary>
    Public Property TextF01 As String = ""
    Public Property TextF03 As String = ""
    Public Property TextF04 As String = ""
    Public Property TextF05 As String = ""
    Public Property TextF08 As String = ""
    Public Property TextF11 As String = ""
    Public Property TextCtrlF01 As String = ""
    Public Property TextCtrlF03 As String = ""
    Public Property TextCtrlF04 As String = ""
    Public Property EnabledF01 As FunctionEnabledKind
    Public Property EnabledF03 As FunctionEnabledKind
    Public Property EnabledF04 As FunctionEnabledKind
    Public Property EnabledF05 As FunctionEnabledKind
    Public Property EnabledF08 As FunctionEnabledKind
    Public Property EnabledF11 As FunctionEnabledKind
    Public Property EnabledCtrlF01 As FunctionEnabledKind
    Public Property EnabledCtrlF03 As FunctionEnabledKind
    Public Property EnabledCtrlF04 As FunctionEnabledKind
    Public Property EnabledCtrlF09 As FunctionEnabledKind
    Public Property EnabledJournal As Boolean
#End Region

#Region "コンストラクタ"
    ''' <param name="lngPersonNumber">開いたときに表示する選挙人の個人番号（Long.MinValue ならなし）</param>
    ''' <param name="strListKindCode">その名簿区分</param>
    ''' <param name="datExecuteDay">その執行日</param>
    Public Sub New(ByVal lngPersonNumber As Long, ByVal strListKindCode As String, ByVal datExecuteDay As Date)
        ' Only stores the keys and builds the controls. The voter is read later in OnLoad, after
        ' Initialize has loaded the masters that the display needs.
        mKeyPersonNumber = lngPersonNumber
        KeyListKindCode = If(strListKindCode, "")
        KeyExecuteDay = datExecuteDay
        createControls()
    End Sub

    Private Sub createControls()
        ' Layout is suspended while controls are added. ResumeLayout(False) resumes it without
        ' forcing an immediate layout pass.
        Me.SuspendLayout()
        ' KeyPreview lets OnKeyDown and OnKeyUp see the Ctrl key while a child control has the
        ' focus.
        Me.KeyPreview = True
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False

        PnlTitle = New Panel With {.Location = New Point(0, 0), .Size = New Size(902, 50)}
        LblTitle = newLabel(PnlTitle, "", 10, 10, True)
        LblTitle.Font = New Font(Me.Font.FontFamily, 18.0!, FontStyle.Bold)
        LblNow = newLabel(PnlTitle, "", 499, 1, True)
        LblMachinePutPlace = newLabel(PnlTitle, "", 499, 25, True)

        ' 検索キー：アイコン、項目名、入力欄を縦に並べます（項目名は Initialize で設定から付けます）。
        PnlNumber = New Panel With {.Location = New Point(10, 55), .Size = New Size(570, 70)}
        TxtPollsCode = New ControlBasisTextboxCodeOnly
        TxtBookNum = New ControlBasisTextboxNumberOnly
        TxtPageNum = New ControlBasisTextboxNumberOnly
        TxtLineNum = New ControlBasisTextboxNumberOnly
        TxtSexCode = New ControlBasisTextboxNumberOnly
        TxtExeDayID = New ControlBasisTextboxNumberOnly
        Dim keys() As TextBox = {TxtPollsCode, TxtBookNum, TxtPageNum, TxtLineNum, TxtSexCode, TxtExeDayID}
        ' Six columns 96 px apart, each with an icon, a caption 27 px to its right, and the input
        ' box below. For column 5 the icon is at x 484, the caption at 511, and the box spans 484
        ' to 570, exactly the panel width.
        Dim icons(5), captions(5) As Label
        For i As Integer = 0 To 5
            icons(i) = newLabel(PnlNumber, "", 4 + i * 96, 5, False)
            icons(i).Size = New Size(27, 29)
            captions(i) = newLabel(PnlNumber, "", 31 + i * 96, 4, True)
            keys(i).Location = New Point(4 + i * 96, 37)
            keys(i).Width = 86
            PnlNumber.Controls.Add(keys(i))
        Next
        ' Gives names to the loop-built labels so setKeyCaption and the rest of the class can
        ' reach each key's caption and icon.
        LblIcoPollsCode = icons(0) : LblIcoBookNum = icons(1) : LblIcoPageNum = icons(2)
        LblIcoLineNum = icons(3) : LblIcoSexCode = icons(4) : LblIcoExeDayID = icons(5)
        LblPollsCode = captions(0) : LblBookNum = captions(1) : LblPageNum = captions(2)
        LblLineNum = captions(3) : LblSexCode = captions(4) : LblExeDayID = captions(5)

        ' カナ氏名・生年月日の検索欄と、選挙人の表示欄
        PnlPersonal = New Panel With {.Location = New Point(10, 128), .Size = New Size(570, 205)}
        newLabel(PnlPersonal, "カナ氏名", 3, 9, True)
        TxtNameKana = New ControlBasisTextbox With {.Location = New Point(88, 5), .Width = 200}
        newLabel(PnlPersonal, "生年月日", 298, 9, True)
        TxtBirthday = New ControlBasisTextboxDate With {.Location = New Point(368, 5), .Width = 112}
        BtnSearch = New ControlBasisButton With {.Location = New Point(488, 1), .Size = New Size(78, 34), .Text = "検索",
                                                 .ImageAlign = ContentAlignment.MiddleLeft, .TextAlign = ContentAlignment.MiddleRight}
        PnlPersonal.Controls.AddRange(New Control() {TxtNameKana, TxtBirthday, BtnSearch})
        newLabel(PnlPersonal, "投票区", 3, 41, True)
        LblPollsName = newLabel(PnlPersonal, "", 88, 41, True)
        newLabel(PnlPersonal, "氏名", 3, 80, True)
        TxtNameKanji = newDisplay(88, 70, 399)
        newLabel(PnlPersonal, "生年月日", 3, 114, True)
        LblAge = newLabel(PnlPersonal, "", 88, 114, True)
        newLabel(PnlPersonal, "性別", 385, 114, True)
        TxtSexName = newDisplay(428, 111, 59)
        newLabel(PnlPersonal, "住所", 3, 145, True)
        TxtAddress1 = newDisplay(88, 142, 478)
        TxtAddress2 = newDisplay(88, 168, 478)
        ' 表示欄と同じ内容のラベル（表示しません）
        LblNameKanji = newLabel(PnlPersonal, "", 88, 70, False)
        LblSex = newLabel(PnlPersonal, "", 428, 111, False)
        LblAddress1 = newLabel(PnlPersonal, "", 88, 142, False)
        LblAddress2 = newLabel(PnlPersonal, "", 88, 168, False)
        LblHomeDeputy = newLabel(PnlPersonal, "", 300, 114, False)
        LblCountingName = newLabel(PnlPersonal, "", 300, 41, False)
        LblTownName = newLabel(PnlPersonal, "", 300, 145, False)
        For Each lbl As Label In {LblNameKanji, LblSex, LblAddress1, LblAddress2, LblHomeDeputy, LblCountingName, LblTownName}
            lbl.Visible = False
        Next

        ' 異動履歴（入場券返送、属性は表示しません）
        PnlDetails = New Panel With {.Location = New Point(583, 55), .Size = New Size(300, 276)}
        LblHPersonState = newLabel(PnlDetails, "異動履歴", 3, 9, True)
        LstChangeState = New ControlBasisListBox With {.Location = New Point(3, 30), .Size = New Size(296, 137)}
        LblHTicketState = newLabel(PnlDetails, "入場券返送", 3, 172, True)
        LstTicketState = New ControlBasisListBox With {.Location = New Point(3, 192), .Size = New Size(296, 47)}
        LblHAttribute = newLabel(PnlDetails, "属性", 3, 245, True)
        LblAttribute = newLabel(PnlDetails, "", 60, 245, True)
        BtnFamily = New ControlBasisButton With {.Location = New Point(211, 3), .Size = New Size(86, 24), .Text = "世帯", .Visible = False}
        PnlDetails.Controls.AddRange(New Control() {LstChangeState, LstTicketState, BtnFamily})

        PnlAccept = New Panel With {.Location = New Point(583, 226), .Size = New Size(300, 90)}
        TxtExecuteDay = New ControlBasisTextboxDate With {.Location = New Point(5, 5), .Width = 110, .ReadOnly = True, .TabStop = False, .Visible = False}
        BtnAccept = New ControlBasisButton With {.Location = New Point(195, 0), .Size = New Size(100, 88), .Text = "登録", .Enabled = False,
                                                 .ImageAlign = ContentAlignment.TopCenter, .TextAlign = ContentAlignment.BottomCenter}
        PnlAccept.Controls.AddRange(New Control() {TxtExecuteDay, BtnAccept})

        ' 選挙の一覧（署名簿の画面では表がこの場所を覆うため、表示しません）
        DgvElectionList = New ControlDataGridView With {.Location = New Point(596, 338), .Size = New Size(270, 232), .AllowUserToAddRows = False,
                                                        .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .ReadOnly = True, .Visible = False}
        DgvElectionList.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "colSelect", .HeaderText = "選択", .Width = 40})
        DgvElectionList.Columns.Add("colElection", "選挙")
        DgvElectionList.Columns.Add("colState", "投票")
        BtnElectionListWide = New ControlBasisButton With {.Location = New Point(566, 338), .Size = New Size(22, 232), .Text = "<", .Visible = False}
        BtnElectionListNarrow = New ControlBasisButton With {.Location = New Point(874, 338), .Size = New Size(22, 232), .Text = ">", .Visible = False}

        ' The 54 px button strip at y 576 ends at y 630, where the person-number row begins.
        FunctionButtons = New ControlFunctionButtons With {.Location = New Point(10, 576)}

        ' 下端：個人番号（バーコード）、状態表示
        LblHPersonNumber = newLabel(Me, "個人番号", 7, 633, True)
        TxtPersonNumber = New ControlBasisTextbox With {.Location = New Point(72, 630), .Width = 105}
        LblFamilyBarcode = newLabel(Me, "世帯", 7, 633, True)
        LblFamilyBarcode.Visible = False
        TxtFamilyBarcode = New ControlBasisTextbox With {.Location = New Point(72, 630), .Width = 105, .Visible = False}
        ' Labels made by newLabel(Me, ...) are already on the form, which is why they are missing
        ' from the AddRange below.
        LblStateBar = newLabel(Me, "", 184, 633, True)
        LblPrinter = newLabel(Me, "", 781, 633, True)
        LblVoterEnabled = newLabel(Me, "", 884, 633, True)

        Me.Controls.AddRange(New Control() {PnlTitle, PnlNumber, PnlPersonal, PnlDetails, PnlAccept, DgvElectionList,
                                            BtnElectionListWide, BtnElectionListNarrow, FunctionButtons, TxtPersonNumber, TxtFamilyBarcode})
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Adds the label to parent before returning it, so fixed captions can be created without
    ''' keeping the result.
    ''' </summary>
    Private Function newLabel(ByVal parent As Control, ByVal strText As String, ByVal x As Integer, ByVal y As Integer, ByVal bolAutoSize As Boolean) As Label
        Dim lbl As New Label With {.Text = strText, .Location = New Point(x, y), .AutoSize = bolAutoSize, .BackColor = Color.Transparent}
        parent.Controls.Add(lbl)
        Return lbl
    End Function

    Private Function newDisplay(ByVal x As Integer, ByVal y As Integer, ByVal intWidth As Integer) As ControlBasisTextbox
        ' Read-only and out of the Tab order, so Tab moves only through the input boxes.
        Dim txt As New ControlBasisTextbox With {.Location = New Point(x, y), .Width = intWidth, .ReadOnly = True, .TabStop = False}
        PnlPersonal.Controls.Add(txt)
        Return txt
    End Function
#End Region

#Region "状態"
    ''' <summary>
    ''' Setting the same state again still reruns OnChangeState and refreshes all twelve keys.
    ''' </summary>
    Public Property State As FormAcceptStateKind
        Get
            Return mState
        End Get
        Set(ByVal value As FormAcceptStateKind)
            mState = value
            OnChangeState(value)
        End Set
    End Property

    ''' <summary>状態に合わせてファンクションキーと登録ボタンの使用可否を変えます。</summary>
    Protected Overridable Sub OnChangeState(ByRef value As FormAcceptStateKind)
        ' All four arrays are indexed by key number minus 1, so index 0 is F1 and index 11 is F12.
        ' Keys without a property get NONE and an empty caption.
        Dim kinds() As FunctionEnabledKind = {EnabledF01, FunctionEnabledKind.NONE, EnabledF03, EnabledF04, EnabledF05, FunctionEnabledKind.NONE,
                                              FunctionEnabledKind.NONE, EnabledF08, FunctionEnabledKind.NONE, FunctionEnabledKind.NONE, EnabledF11, FunctionEnabledKind.NONE}
        Dim ctrlKinds() As FunctionEnabledKind = {EnabledCtrlF01, FunctionEnabledKind.NONE, EnabledCtrlF03, EnabledCtrlF04, FunctionEnabledKind.NONE, FunctionEnabledKind.NONE,
                                                  FunctionEnabledKind.NONE, FunctionEnabledKind.NONE, EnabledCtrlF09, FunctionEnabledKind.NONE, FunctionEnabledKind.NONE, FunctionEnabledKind.NONE}
        Dim texts() As String = {TextF01, "", TextF03, TextF04, TextF05, "", "", TextF08, "", "", TextF11, ""}
        Dim ctrlTexts() As String = {TextCtrlF01, "", TextCtrlF03, TextCtrlF04, "", "", "", "", "", "", "", ""}
        For i As Integer = 0 To 11
            ' isEnabled reads mState, which the State setter has already changed, so the flags
            ' match the new state.
            FunctionButtons.SetFunction(i + 1, texts(i), ctrlTexts(i), isEnabled(kinds(i)), isEnabled(ctrlKinds(i)))
        Next
        BtnAccept.Enabled = (value = FormAcceptStateKind.DATA)
    End Sub

    ''' <summary>
    ''' NOERROR gives True in NODATA and DATA and False after INITIALIZE_ERROR. DATA gives True only
    ''' in DATA. NONE and any unlisted value give False.
    ''' </summary>
    Private Function isEnabled(ByVal kind As FunctionEnabledKind) As Boolean
        Select Case kind
            Case FunctionEnabledKind.ALWAYS
                Return True
            Case FunctionEnabledKind.NOERROR
                Return mState <> FormAcceptStateKind.INITIALIZE_ERROR
            Case FunctionEnabledKind.DATA
                Return mState = FormAcceptStateKind.DATA
        End Select
        Return False
    End Function
#End Region

#Region "初期化"
    ''' <summary>
    ''' The base OnLoad runs first. If Initialize fails, the state becomes INITIALIZE_ERROR, which
    ''' leaves only ALWAYS keys usable, and the voter given to the constructor is not shown.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Try
            Initialize()
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "画面の初期化中にエラーが発生しました。", ex)
            State = FormAcceptStateKind.INITIALIZE_ERROR
            Return
        End Try
        ' The voter passed at construction is shown as not yet accepted.
        If mKeyPersonNumber <> Long.MinValue Then showVoterByKey(mKeyPersonNumber, KeyListKindCode, KeyExecuteDay, False)
    End Sub

    ''' <summary>
    ''' The overloads chain down to the three-argument form with no image name. A derived screen can
    ''' override either of the first two to pass other arguments.
    ''' </summary>
    Protected Overridable Overloads Sub Initialize()
        Initialize(Me, Index)
    End Sub

    Protected Overridable Overloads Sub Initialize(ByRef frmOwner As Form, ByRef intFormIndex As Integer)
        Initialize(Nothing, frmOwner, intFormIndex)
    End Sub

    ''' <summary>背景画像、マスタ、検索キーの項目名を設定し、選挙人を表示していない状態にします。</summary>
    Protected Overloads Sub Initialize(ByVal strImageName As String, ByRef frmOwner As Form, ByRef intFormIndex As Integer)
        ' The error-box owner is set before anything that can fail. The masters are loaded before
        ' the place name and the captions are looked up.
        Index = intFormIndex
        InitializeErrorBox(frmOwner, AppGlobal.System)
        InitializeImage(strImageName)
        LoadMasters()
        ' Both values start at the same moment. showVoter refreshes NowDateTime for each voter it
        ' shows, while SaveSystemTime keeps the initialize time.
        SaveSystemTime = Date.Now
        NowDateTime = SaveSystemTime
        LblNow.Text = NowDateTime.ToString("yyyy年M月d日 HH:mm")
        LblMachinePutPlace.Text = MstConstituency.GetAcceptName(AppGlobal.Terminal.AcceptPlaceCode)
        setKeyCaption(LblPollsCode, LblIcoPollsCode, TxtPollsCode, AppGlobal.System.AcceptTextVote)
        setKeyCaption(LblBookNum, LblIcoBookNum, TxtBookNum, AppGlobal.System.AcceptTextBook)
        setKeyCaption(LblPageNum, LblIcoPageNum, TxtPageNum, AppGlobal.System.AcceptTextPage)
        setKeyCaption(LblLineNum, LblIcoLineNum, TxtLineNum, AppGlobal.System.AcceptTextLine)
        setKeyCaption(LblSexCode, LblIcoSexCode, TxtSexCode, AppGlobal.System.AcceptTextSex)
        setKeyCaption(LblExeDayID, LblIcoExeDayID, TxtExeDayID, AppGlobal.System.AcceptTextElect)
        LblHPersonNumber.Visible = SHOW_PERSON_NUMBER
        TxtPersonNumber.Visible = SHOW_PERSON_NUMBER
        TxtPersonNumber.MaxLength = AppGlobal.System.PlacePersonNumber
        ' Clearing before setting NODATA makes DataVoter Nothing whenever the state is NODATA at
        ' this point.
        ClearControls()
        State = FormAcceptStateKind.NODATA
        SetDefaultSearchFocus()
    End Sub

    ''' <summary>検索キーの項目名。設定が Nothing ならその検索キーを使いません。</summary>
    Private Sub setKeyCaption(ByVal lbl As Label, ByVal ico As Label, ByVal txt As TextBox, ByVal strText As String)
        ' Nothing disables the caption, icon and box. An empty string keeps them enabled with a
        ' blank caption.
        lbl.Text = If(strText, "")
        lbl.Enabled = strText IsNot Nothing
        ico.Enabled = strText IsNot Nothing
        txt.Enabled = strText IsNot Nothing
    End Sub

    Protected Overrides Sub OnChangeThemaSubBackColor(ByRef colValue As Color)
        MyBase.OnChangeThemaSubBackColor(colValue)
        ' Only the four content panels take the sub colour; PnlTitle keeps its own.
        For Each pnl As Panel In {PnlNumber, PnlPersonal, PnlDetails, PnlAccept}
            pnl.BackColor = colValue
        Next
    End Sub
#End Region

#Region "ファンクションキー"
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' The KeyCode mask strips the modifiers, so Ctrl+F3 gives F3 and key number 3. Alt
        ' combinations such as Alt+F4 go to the base handling, and Shift is ignored, so Shift+F1
        ' acts as F1.
        Dim key As Keys = keyData And Keys.KeyCode
        If key >= Keys.F1 AndAlso key <= Keys.F12 AndAlso (keyData And Keys.Alt) = Keys.None Then
            ' The Ctrl state comes from the keystroke itself, so the right caption set is used
            ' even if no Ctrl KeyDown was seen.
            FunctionButtons.IsCtrlDown = (keyData And Keys.Control) = Keys.Control
            doFunction(key - Keys.F1 + 1)
            ' Returning True consumes the key, so the focused control never sees it.
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' With KeyPreview, pressing or releasing Ctrl anywhere in the form switches the strip's
        ' captions at once.
        If e.KeyCode = Keys.ControlKey Then FunctionButtons.IsCtrlDown = True
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.ControlKey Then FunctionButtons.IsCtrlDown = False
        MyBase.OnKeyUp(e)
    End Sub

    Private Sub FunctionButtons_FunctionClick(ByVal intNumber As Integer) Handles FunctionButtons.FunctionClick
        doFunction(intNumber)
    End Sub

    ''' <summary>キー番号のファンクションを、使える状態なら実行します。</summary>
    Private Sub doFunction(ByVal intNumber As Integer)
        ' For a key press, ProcessCmdKey has just set this flag. For a mouse click, it reflects
        ' the last Ctrl KeyDown or KeyUp.
        Dim isCtrl As Boolean = FunctionButtons.IsCtrlDown
        Dim kind As FunctionEnabledKind
        Select Case intNumber
            Case 1 : kind = If(isCtrl, EnabledCtrlF01, EnabledF01)
            Case 3 : kind = If(isCtrl, EnabledCtrlF03, EnabledF03)
            Case 4 : kind = If(isCtrl, EnabledCtrlF04, EnabledF04)
            Case 5 : kind = If(isCtrl, FunctionEnabledKind.NONE, EnabledF05)
            Case 8 : kind = If(isCtrl, FunctionEnabledKind.NONE, EnabledF08)
            Case 11 : kind = If(isCtrl, FunctionEnabledKind.NONE, EnabledF11)
            Case Else : kind = FunctionEnabledKind.NONE
        End Select
        ' Uses the same rule OnChangeState used to enable the buttons, so a disabled key does
        ' nothing even from the keyboard.
        If Not isEnabled(kind) Then Return
        Select Case intNumber
            Case 1
                ' Ctrl+F1（再検索）は表示中の選挙人を読み直し、F1 は入力された検索キーで検索します。
                If isCtrl AndAlso DataVoter IsNot Nothing Then
                    ' Passes IsAccept, so reading the voter again keeps the accepted flag.
                    showVoterByKey(GetLong(DataVoter("個人番号")), GetString(DataVoter("名簿区分")), GetDate(DataVoter("執行日")), IsAccept)
                Else
                    searchVoter()
                End If
            Case 3 : OnFunction03Click(Me, EventArgs.Empty)
            Case 4 : OnFunction04Click(Me, EventArgs.Empty)
            Case 5 : doAccept()
            Case 8 : OnFunction08Click(Me, EventArgs.Empty)
            Case 11 : OnFunction11Click(Me, EventArgs.Empty)
        End Select
        ' Resets the strip to the plain captions after each function, even when a dialog opened by
        ' the function received the Ctrl release.
        FunctionButtons.IsCtrlDown = False
    End Sub

    Protected Overridable Sub OnFunction03Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Protected Overridable Sub OnFunction04Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Protected Overridable Sub OnFunction06Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Protected Overridable Sub OnFunction08Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Protected Overridable Sub OnFunction11Click(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub BtnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSearch.Click
        searchVoter()
    End Sub

    Private Sub BtnAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAccept.Click
        doAccept()
    End Sub
#End Region

#Region "検索と表示"
    ''' <summary>入力された検索キーで [選挙人台帳] を検索し、１人に決まればその選挙人を表示します。</summary>
    Private Sub searchVoter()
        ' addKey turns "@p" into "@p" plus the number of values already added, and then adds the
        ' value. The n-th condition therefore names the n-th value as AddParameters numbers them;
        ' for example, polls code then book number give @p0 and @p1.
        Dim where As New List(Of String)
        Dim values As New List(Of Object)
        Dim addKey = Sub(strCondition As String, value As Object)
                         where.Add(strCondition.Replace("@p", "@p" & values.Count))
                         values.Add(value)
                     End Sub
        Dim intValue As Integer
        Dim lngValue As Long
        ' The person number is used only while its box is visible. Text that is not a Long ends
        ' the search with no message.
        If TxtPersonNumber.Visible AndAlso TxtPersonNumber.Text.Trim <> "" Then
            If Not Long.TryParse(TxtPersonNumber.Text.Trim, lngValue) Then Return
            addKey("[個人番号] = @p", lngValue)
        End If
        If TxtPollsCode.Text.Trim <> "" Then addKey("[投票区コード] = @p", TxtPollsCode.Text.Trim)
        For Each key As Tuple(Of TextBox, String) In {Tuple.Create(Of TextBox, String)(TxtBookNum, "簿冊番号"), Tuple.Create(Of TextBox, String)(TxtPageNum, "頁番号"),
                                                      Tuple.Create(Of TextBox, String)(TxtLineNum, "行番号"), Tuple.Create(Of TextBox, String)(TxtSexCode, "性別")}
            If key.Item1.Text.Trim = "" Then Continue For
            ' A book, page, line or sex value that does not parse ends the search with no message,
            ' unlike the election ID and birthday checks below.
            If Not AppGlobal.Format.TryParseInteger(key.Item1.Text, intValue) Then Return
            addKey("[" & key.Item2 & "] = @p", intValue)
        Next
        If TxtExeDayID.Text.Trim <> "" Then
            ' 執行ID は選挙の ID で、その選挙の執行日の名簿を探します。
            Dim elec As ElectionData = Nothing
            ' An unparsable number and an unknown ID give the same message, which uses the
            ' configured caption.
            If AppGlobal.Format.TryParseInteger(TxtExeDayID.Text, intValue) Then elec = AppGlobal.Election.GetElectionData(intValue)
            If elec Is Nothing Then
                ShowInformationBox(Me, "入力された" & LblExeDayID.Text & "の選挙はありません。")
                TxtExeDayID.Select()
                Return
            End If
            addKey("[執行日] = @p", elec.ExecuteDay)
        End If
        ' The input is converted to half-width and matched as a prefix, so full-width katakana
        ' input finds names that start with the half-width form.
        If TxtNameKana.Text.Trim <> "" Then addKey("[カナ氏名] LIKE @p", StrConv(TxtNameKana.Text.Trim, VbStrConv.Narrow) & "%")
        If TxtBirthday.Text.Trim <> "" Then
            Dim datBirthday As Date
            If Not AppGlobal.Format.TryParseDate(TxtBirthday.Text, datBirthday) Then
                ShowInformationBox(Me, "生年月日を正しく入力してください。")
                TxtBirthday.Select()
                Return
            End If
            ' The birthday is compared as an eight-digit integer in year, month, day order.
            addKey("[生年月日] = @p", CInt(datBirthday.ToString("yyyyMMdd", CultureInfo.InvariantCulture)))
        End If
        ' Reached when every key box is empty or hidden.
        If where.Count = 0 Then
            ShowInformationBox(Me, "検索する項目を入力してください。")
            SetDefaultSearchFocus()
            Return
        End If

        Dim sql As String = "SELECT * FROM [選挙人台帳] WHERE " & String.Join(" AND ", where) & " ORDER BY [投票区コード],[簿冊番号],[頁番号],[行番号],[カナ氏名];"
        Dim voters As DataTable
        Try
            voters = AppGlobal.DB.GetDataTable(sql, values.ToArray)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "選挙人の検索中にエラーが発生しました。", ex, sql)
            Return
        End Try
        ' Only exactly one match is shown. No match or several matches show a message and keep the
        ' voter currently displayed.
        If voters.Rows.Count = 0 Then
            ShowInformationBox(Me, "該当する選挙人がいません。")
            SetDefaultSearchFocus()
        ElseIf voters.Rows.Count > 1 Then
            ShowInformationBox(Me, "該当する選挙人が " & voters.Rows.Count & " 人います。↓検索する項目を加えてください。")
            SetDefaultSearchFocus()
        Else
            showVoter(voters.Rows(0), False)
        End If
    End Sub

    ''' <summary>個人番号・名簿区分・執行日で選挙人を読み直して表示します。</summary>
    Private Sub showVoterByKey(ByVal lngPersonNumber As Long, ByVal strListKindCode As String, ByVal datExecuteDay As Date, ByVal bolAccepted As Boolean)
        ' The three values bind to @p0, @p1 and @p2 in order. No matching row leaves the display
        ' unchanged without a message.
        Dim sql As String = "SELECT * FROM [選挙人台帳] WHERE [個人番号] = @p0 AND [名簿区分] = @p1 AND [執行日] = @p2;"
        Try
            Dim voters As DataTable = AppGlobal.DB.GetDataTable(sql, lngPersonNumber, strListKindCode, datExecuteDay)
            If voters.Rows.Count > 0 Then showVoter(voters.Rows(0), bolAccepted)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "選挙人の検索中にエラーが発生しました。", ex, sql)
        End Try
    End Sub

    ''' <summary>選挙人の異動・投票・入場券返送の情報を読み、ShowDataAccept で表示します。</summary>
    Private Sub showVoter(ByVal datVoter As DataRow, ByVal bolAccepted As Boolean)
        ' The condition is built as literal SQL, with the columns referred to through the alias d.
        ' If any of the three reads returns Nothing, the method returns with the display and
        ' fields unchanged.
        Dim strKey As String = "d.[個人番号]=" & GetLong(datVoter("個人番号")) & " AND d.[名簿区分]=" & GetSqlStringValue(datVoter("名簿区分")) &
                               " AND d.[執行日]=" & GetSqlDayValue(GetDate(datVoter("執行日")))
        Dim datChanges As DataTable = GetVoterChangeInfo(strKey)
        If datChanges Is Nothing Then Return
        Dim datVoteInfo As DataTable = GetVoterVoteInfo(strKey)
        If datVoteInfo Is Nothing Then Return
        Dim datTicket As DataTable = GetVoterTicketInfo(strKey)
        If datTicket Is Nothing Then Return

        ' The fields are set before ShowDataAccept because it reads KeyExecuteDay for the age and
        ' the election list.
        NowDateTime = Date.Now
        LblNow.Text = NowDateTime.ToString("yyyy年M月d日 HH:mm")
        DataVoter = datVoter
        mVoteInfo = datVoteInfo
        KeyExecuteDay = GetDate(datVoter("執行日"))
        KeyListKindCode = GetString(datVoter("名簿区分"))
        IsAccept = bolAccepted
        Dim staVoter As InfoVoterState = Nothing
        Dim staElections() As InfoElectionState = Nothing
        ' The state arguments are passed as Nothing with a default ID of 0. If the method returns
        ' False, ClearControls sets DataVoter, assigned above, back to Nothing.
        If ShowDataAccept(datVoter, datChanges, datVoteInfo, datTicket, staVoter, staElections, 0) Then
            State = FormAcceptStateKind.DATA
        Else
            ClearControls()
            State = FormAcceptStateKind.NODATA
        End If
    End Sub

    ''' <summary>選挙人の氏名・性別・生年月日（年齢）・住所・投票区、異動履歴、入場券返送、選挙の一覧を表示します。</summary>
    Protected Overridable Function ShowDataAccept(ByRef datVoter As DataRow, ByRef datChanges As DataTable, ByRef datVoteInfo As DataTable,
                                                  ByRef datTicket As DataTable, ByRef staVoter As InfoVoterState,
                                                  ByRef staElections() As InfoElectionState, ByRef intDefaultID As Integer) As Boolean
        Dim strPolls As String = GetString(datVoter("投票区コード"))
        LblPollsName.Text = strPolls & "  " & MstConstituency.GetPollsName(strPolls)
        TxtNameKanji.Text = GetString(datVoter("漢字氏名"))
        Dim intSex As Integer = GetInteger(datVoter("性別"))
        TxtSexName.Text = ""
        ' The last item with a matching code wins. With no match, the sex stays blank.
        For Each sex As CodeItemInteger In Mst性別
            If sex.Code = intSex Then TxtSexName.Text = sex.Text
        Next
        LblAge.Text = GetDateIntJP(datVoter("生年月日"))
        Dim datBirthday As Date
        ' The age counts on the execution day: the year difference drops by one if that year's
        ' birthday is still to come. Someone born in June is 69, not 70, at a May execution 70
        ' years on. For a 29 February birthday, AddYears gives 28 February in common years. A
        ' value that is not yyyyMMdd shows no age.
        If Date.TryParseExact(GetInteger(datVoter("生年月日")).ToString, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, datBirthday) Then
            Dim intAge As Integer = KeyExecuteDay.Year - datBirthday.Year
            If KeyExecuteDay < datBirthday.AddYears(intAge) Then intAge -= 1
            LblAge.Text &= "（" & intAge & "歳）"
        End If
        TxtAddress1.Text = GetString(datVoter("現住所１"))
        TxtAddress2.Text = GetString(datVoter("現住所２"))
        TxtExecuteDay.Text = AppGlobal.Format.ToJP(datVoter("執行日"))
        LstChangeState.Items.Clear()
        For Each row As DataRow In datChanges.Rows
            LstChangeState.Items.Add(GetDateIntJP(row("異動日")) & " " & GetString(row("名称")))
        Next
        LstTicketState.Items.Clear()
        For Each row As DataRow In datTicket.Rows
            LstTicketState.Items.Add(AppGlobal.Format.ToJP(row("入場券返送日")) & " " & GetString(row("入場券返送理由T")))
        Next
        DgvElectionList.Rows.Clear()
        For Each elec As ElectionData In AppGlobal.Election.GetElectionDataArray(KeyExecuteDay)
            ' An election counts as voted when any row for its ID has a null 取消日時, so cancelled
            ' rows are ignored.
            Dim voted As Boolean = datVoteInfo.Select("[選挙ID]=" & elec.ID & " AND [取消日時] IS NULL").Length > 0
            DgvElectionList.Rows.Add(False, elec.Name, If(voted, "投票済", ""))
        Next
        Return True
    End Function

    ''' <summary>検索キーと表示欄を空にし、選挙人を表示していない状態の内容にします。</summary>
    Protected Overridable Sub ClearControls()
        ' The search keys are cleared too, disabled ones included. After a successful search this
        ' method is not called, so the keys stay filled.
        For Each txt As TextBox In {TxtPollsCode, TxtBookNum, TxtPageNum, TxtLineNum, TxtSexCode, TxtExeDayID, TxtNameKana, TxtBirthday,
                                    TxtPersonNumber, TxtFamilyBarcode, TxtNameKanji, TxtSexName, TxtAddress1, TxtAddress2, TxtExecuteDay}
            txt.Text = ""
        Next
        LblPollsName.Text = ""
        LblAge.Text = ""
        LstChangeState.Items.Clear()
        LstTicketState.Items.Clear()
        DgvElectionList.Rows.Clear()
        ' Only DataVoter is reset; IsAccept and mVoteInfo keep their old values.
        DataVoter = Nothing
    End Sub

    ''' <summary>検索の最初の入力欄を選びます。</summary>
    Protected Sub SetDefaultSearchFocus()
        ' Falls back to the polls-code box whenever the person-number box is hidden.
        If FOCUS_DEFAULT_BARCODE AndAlso TxtPersonNumber.Visible Then
            TxtPersonNumber.Select()
        Else
            TxtPollsCode.Select()
        End If
    End Sub
#End Region

#Region "登録"
    ''' <summary>表示している選挙人の受付を登録します。登録したら True を返します（画面ごとに実装します）。</summary>
    Protected Overridable Function Accept(ByRef bolAccept As Boolean, ByRef bolPrintLabel As Boolean) As Boolean
        ' The base always returns False, so doAccept stops here. An override receives bolAccept as
        ' True and bolPrintLabel as PrintLabel, and can change both ByRef; doAccept reads only
        ' bolPrintLabel afterwards.
        Return False
    End Function

    Private Sub doAccept()
        ' Guards both callers, the F5 key and the button.
        If State <> FormAcceptStateKind.DATA Then Return
        ' F5 で押したときも登録ボタンを押したときと同じく、入力中の内容を確定してから登録します。
        BtnAccept.Select()
        Dim bolAccept As Boolean = True
        Dim bolPrintLabel As Boolean = PrintLabel
        ' If nothing was registered, the display is left as it is.
        If Not Accept(bolAccept, bolPrintLabel) Then Return
        ' 登録した内容を表示し直します。
        showVoterByKey(GetLong(DataVoter("個人番号")), GetString(DataVoter("名簿区分")), GetDate(DataVoter("執行日")), True)
        ' ラベルを印刷する設定なら、登録した選挙人のラベルを執行日の選挙ごとに印刷します。
        If bolPrintLabel Then PrintAcceptLabels(DataVoter, mVoteInfo, AppGlobal.Election.GetElectionDataArray(KeyExecuteDay), LabelLayoutName)
    End Sub

    ''' <summary>表示している選挙人のメモ（相違点）を開きます。</summary>
    Protected Sub ShowMemo()
        ' Does nothing while no voter is shown.
        If DataVoter Is Nothing Then Return
        ' Using disposes the dialog once it closes.
        Using frmMemo As New AcceptMemo2 With {.p_個人番号 = GetInteger(DataVoter("個人番号")), .p_内容 = ""}
            frmMemo.ShowDialog(Me)
        End Using
    End Sub
#End Region
End Class
