Imports System.Data.Common

''' <summary>
''' 業務画面の基底フォーム。値の変換、SQL 値の書式化、メッセージボックス、配色を提供します。
''' 変換は SettingBasis と同じ規則です（DBNull → "" / Integer.MinValue / Date.MinValue、MinValue → SQL の NULL）。
''' </summary>
Public Class FormBasisContents
    Inherits Form

    ''' <summary>
    ''' Owner for error boxes, set by InitializeErrorBox; while it is Nothing, ShowErrorBox uses
    ''' this form itself.
    ''' </summary>
    Private mErrorBoxOwner As Form
    ''' <summary>
    ''' Backing fields for the colour properties, whose setters also pass the value on through the
    ''' OnChange hooks.
    ''' </summary>
    Private mTextFocusBackColor, mTextFocusForeColor, mThemaSubBackColor, mThemaSubForeColor, mThemaSubFocusColor As Color
    Public Property ThemaColor As Color
    Public Property ThemaFocusColor As Color
    Public Property ThemaForeStrongColor As Color

#Region "配色"
    ''' <summary>入力欄がフォーカスを得たときの背景色。画面の入力欄すべてに反映します。</summary>
    Public Property TextFocusBackColor As Color
        Get
            Return mTextFocusBackColor
        End Get
        Set(ByVal value As Color)
            ' The field is stored before the hook runs, so an override that reads the property
            ' sees the new colour.
            mTextFocusBackColor = value
            OnChangeTextFocusBackColor(value)
        End Set
    End Property

    Public Property TextFocusForeColor As Color
        Get
            Return mTextFocusForeColor
        End Get
        Set(ByVal value As Color)
            mTextFocusForeColor = value
            OnChangeTextFocusForeColor(value)
        End Set
    End Property

    Public Property ThemaSubBackColor As Color
        Get
            Return mThemaSubBackColor
        End Get
        Set(ByVal value As Color)
            mThemaSubBackColor = value
            OnChangeThemaSubBackColor(value)
        End Set
    End Property

    Public Property ThemaSubForeColor As Color
        Get
            Return mThemaSubForeColor
        End Get
        Set(ByVal value As Color)
            mThemaSubForeColor = value
            OnChangeThemaSubForeColor(value)
        End Set
    End Property

    Public Property ThemaSubFocusColor As Color
        Get
            Return mThemaSubFocusColor
        End Get
        Set(ByVal value As Color)
            mThemaSubFocusColor = value
            OnChangeThemaSubFocusColor(value)
        End Set
    End Property

    Protected Overridable Sub OnChangeTextFocusBackColor(ByRef colFocus As Color)
        ' Only controls already on the form when the colour is set are updated; getControls
        ' reaches textboxes and comboboxes inside nested containers too.
        For Each ctl As Control In getControls(Me)
            If TypeOf ctl Is ControlBasisTextbox Then CType(ctl, ControlBasisTextbox).BackFocusColor = colFocus
            If TypeOf ctl Is ControlBasisCombobox Then CType(ctl, ControlBasisCombobox).BackFocusColor = colFocus
        Next
    End Sub

    Protected Overridable Sub OnChangeTextFocusForeColor(ByRef colFocus As Color)
        For Each ctl As Control In getControls(Me)
            If TypeOf ctl Is ControlBasisTextbox Then CType(ctl, ControlBasisTextbox).ForeFocusColor = colFocus
            If TypeOf ctl Is ControlBasisCombobox Then CType(ctl, ControlBasisCombobox).ForeFocusColor = colFocus
        Next
    End Sub

    ''' <summary>
    ''' These hooks are empty here, so setting the sub colours only stores them until a derived form
    ''' overrides the hooks to apply them.
    ''' </summary>
    Protected Overridable Sub OnChangeThemaSubBackColor(ByRef colValue As Color)
    End Sub

    Protected Overridable Sub OnChangeThemaSubForeColor(ByRef colValue As Color)
    End Sub

    Protected Overridable Sub OnChangeThemaSubFocusColor(ByRef colValue As Color)
    End Sub

    ''' <summary>
    ''' Walks depth first: each control is yielded before its own children, covering the whole tree
    ''' below parent but not parent itself.
    ''' </summary>
    Private Shared Iterator Function getControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each ctl As Control In parent.Controls
            Yield ctl
            For Each child As Control In getControls(ctl)
                Yield child
            Next
        Next
    End Function
#End Region

#Region "値の変換"
    Public Function GetString(ByRef objValue As Object, Optional ByRef strNullValue As String = "") As String
        ' Nothing and DBNull both give strNullValue, which defaults to an empty string.
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return strNullValue
        Return objValue.ToString
    End Function

    Public Function GetInteger(ByRef objValue As Object) As Integer
        Dim intValue As Integer = Integer.MinValue
        ' Parsing goes through FormatConverter.TryParseInteger, which narrows full-width digits
        ' and trims, so １２ reads as 12; any failure gives Integer.MinValue.
        If objValue Is Nothing OrElse IsDBNull(objValue) OrElse Not AppGlobal.Format.TryParseInteger(objValue.ToString, intValue) Then Return Integer.MinValue
        Return intValue
    End Function

    Public Function GetLong(ByRef objValue As Object) As Long
        Dim lngValue As Long = Long.MinValue
        ' Unlike GetInteger, this passes the text as it is to Long.TryParse, with the current
        ' culture and no width conversion.
        If objValue Is Nothing OrElse IsDBNull(objValue) OrElse Not Long.TryParse(objValue.ToString, lngValue) Then Return Long.MinValue
        Return lngValue
    End Function

    Public Function GetDate(ByRef objValue As Object) As Date
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return Date.MinValue
        If TypeOf objValue Is Date Then Return CDate(objValue)
        ' ParseDate returns Date.MinValue for text it cannot read, the same value used above for
        ' DBNull.
        Return AppGlobal.Format.ParseDate(objValue.ToString)
    End Function

    ''' <summary>yyyyMMdd の整数の生年月日を和暦（例 S50.1.2）にします。Integer.MinValue や不正な値は空文字です。</summary>
    Public Function GetDateIntJP(ByVal objValue As Object) As String
        Dim datValue As Date
        ' Integer.MinValue becomes -2147483648, which cannot match yyyyMMdd, so a missing value
        ' ends here as an empty string.
        If Not Date.TryParseExact(GetInteger(objValue).ToString, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, datValue) Then Return ""
        ' For 19750102 this gives S50.1.2, because Showa starts in 1926 and 1975 - 1926 + 1 = 50.
        Return AppGlobal.Format.ToJP(datValue, "gy.M.d", EraNameTextKind.UPPER)
    End Function
#End Region

#Region "マスタ"
    ''' <summary>[性別マスタ] の性別（c_key 0/1/2 と名称）。</summary>
    Protected Function GetMst性別() As CodeItemInteger()
        ' Rows are ordered by c_key, and each item is built from the c_data name and the c_key
        ' integer.
        Return AppGlobal.DB.GetDataTable("SELECT [c_key],[c_data] FROM [性別マスタ] ORDER BY [c_key];").Rows.Cast(Of DataRow) _
            .Select(Function(row) New CodeItemInteger(CStr(row("c_data")), CInt(row("c_key")))).ToArray
    End Function
#End Region

#Region "SQL 値"
    ''' <summary>日付を SQL の値にします（時刻は切り捨て）。Date.MinValue は NULL です。</summary>
    Public Function GetSqlDayValue(ByVal datValue As Date) As String
        If datValue = Date.MinValue Then Return "NULL"
        ' .Date drops the time of day first, so two values on the same day give the same SQL text.
        Return AppGlobal.DB.GetSqlTimeValue(datValue.Date, False)
    End Function

    ''' <summary>文字列を SQL の値にします。Nothing と DBNull は NULL、' は '' にします。</summary>
    Public Function GetSqlStringValue(ByVal objValue As Object) As String
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return "NULL"
        ' Doubling quotes keeps the value inside one literal, so it's becomes 'it''s'; an empty
        ' string gives two quotes, not NULL.
        Return "'" & objValue.ToString.Replace("'", "''") & "'"
    End Function
#End Region

#Region "メッセージ"
    ''' <summary>エラー表示の親フォームを設定します。</summary>
    Public Sub InitializeErrorBox(ByVal frmOwner As Form, ByVal systemSetting As SystemSetting)
        mErrorBoxOwner = frmOwner
    End Sub

    Public Sub ShowErrorBox(ByVal user As UserAccount, ByVal strMessage As String, ByVal ex As Exception, Optional ByVal strSql As String = Nothing)
        ' A ↓ in a message marks a line break.
        Dim text As String = strMessage.Replace("↓", vbCrLf)
        ' The exception message follows after one blank line.
        If ex IsNot Nothing Then text &= vbCrLf & vbCrLf & ex.Message
        ' The SQL text goes only to the trace output and is not shown in the dialog.
        Trace.WriteLine(text & If(strSql Is Nothing, "", vbCrLf & strSql))
        ' If no owner was set, the dialog is owned by this form.
        MessageBox.Show(If(mErrorBoxOwner, Me), text, My.Resources.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub ShowErrorBox(ByVal user As UserAccount, ByVal strMessage As String, ByVal ex As Exception, ByVal command As DbCommand)
        ' A Nothing command passes Nothing as the SQL, so nothing extra is traced.
        ShowErrorBox(user, strMessage, ex, If(command Is Nothing, Nothing, command.CommandText))
    End Sub

    ''' <summary>はい／いいえを問い、はいなら True を返します。isDefaultYes が False なら「いいえ」を既定にします。</summary>
    Public Function ShowQuestionBox(ByVal owner As IWin32Window, ByVal strMessage As String, Optional ByVal isDefaultYes As Boolean = True) As Boolean
        ' In a YesNo box Button1 is Yes and Button2 is No, so isDefaultYes chooses which button
        ' Enter selects; only a Yes answer returns True.
        Return MessageBox.Show(owner, strMessage.Replace("↓", vbCrLf), My.Resources.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                               If(isDefaultYes, MessageBoxDefaultButton.Button1, MessageBoxDefaultButton.Button2)) = DialogResult.Yes
    End Function

    Public Sub ShowInformationBox(ByVal owner As IWin32Window, ByVal strMessage As String)
        MessageBox.Show(owner, strMessage.Replace("↓", vbCrLf), My.Resources.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>接続先の切り替え。接続は１つなので、切り替え先はなく No を返します。</summary>
    Public Function SwitchAliveDatabase(ByVal intDatabaseIndex As Integer) As DialogResult
        ' Always returns No, whatever index is passed.
        Return DialogResult.No
    End Function
#End Region
End Class
