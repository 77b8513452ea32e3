''' <summary>[メッセージマスタ] の ID。</summary>
Public Enum MessageID
    ACCEPTINF項目未入力 = 1001
    OTHERQUS画面消去確認F3 = 9001
    OTHERQUS画面消去確認F4 = 9002
End Enum

''' <summary>
''' メッセージ表示（AppGlobal.Msg）。文言は [メッセージマスタ] から読み、{0}… に引数を入れ、「↓」で改行します。
''' [アイコン種別] 1 情報、2 警告、3 エラー、4 問い合わせ（OK／キャンセル）です。
''' </summary>
Public Class MessageDialog
    ''' <summary>メッセージを表示し、OK（問い合わせ以外は常に）なら True を返します。</summary>
    Public Function Show(ByVal owner As Form, ByVal id As MessageID, ByVal ParamArray args() As String) As Boolean
        ' The master table is queried on every call; nothing is cached.
        Dim table As DataTable = AppGlobal.DB.GetDataTable("SELECT [メッセージ],[ボックスタイトル],[アイコン種別] FROM [メッセージマスタ] WHERE [ID] = @p0;", CInt(id))
        If table.Rows.Count = 0 Then Throw New ExceptionCommon("メッセージマスタに ID " & CInt(id) & " がありません。")
        ' A placeholder such as {1} with fewer arguments than that makes String.Format throw
        ' FormatException.
        Dim text As String = String.Format(CStr(table.Rows(0)("メッセージ")), args).Replace("↓", vbCrLf)
        Dim icons() As MessageBoxIcon = {MessageBoxIcon.None, MessageBoxIcon.Information, MessageBoxIcon.Warning, MessageBoxIcon.Error, MessageBoxIcon.Question}
        ' The icon type is used directly as an array index, so a value outside 0 to 4 throws
        ' IndexOutOfRangeException.
        Dim icon As MessageBoxIcon = icons(CInt(table.Rows(0)("アイコン種別")))
        Dim buttons As MessageBoxButtons = If(icon = MessageBoxIcon.Question, MessageBoxButtons.OKCancel, MessageBoxButtons.OK)
        Return MessageBox.Show(owner, text, CStr(table.Rows(0)("ボックスタイトル")), buttons, icon) = DialogResult.OK
    End Function
End Class
