''' <summary>
''' システム設定（AppGlobal.System）。既定値を持ち、[汎用マスタ] の ID='SYSTEM' の行で上書きします
''' （[CodeS] = 設定名、値は [DataS]、なければ [DataI]）。
''' </summary>
Public Class SystemSetting
    ''' <summary>
    ''' Each default below stays in effect unless GetData finds a row whose [CodeS] equals the
    ''' property name. For example, PlacePersonNumber remains 15 when no such row exists.
    ''' </summary>
    Public Property SystemData As SystemDataKind = SystemDataKind.通常
    Public Property LocalName As String = ""
    Public Property WordCommitieOnLabel As Boolean = False
    Public Property ReplacePenalty As Boolean = False
    Public Property ReplacePenaltyText As String = ""
    Public Property AcceptClearAttention As Boolean = True
    Public Property ShowPersonNumberBefore As Boolean = True
    Public Property AcceptTextVote As String = "投票区"
    Public Property AcceptTextBook As String = "簿冊"
    Public Property AcceptTextPage As String = "頁"
    Public Property AcceptTextLine As String = "行"
    Public Property AcceptTextSex As String = "性別"
    Public Property AcceptTextElect As String = "執行ID"
    Public Property AcceptKanaText As AcceptKanaTextKind = AcceptKanaTextKind.KATAKANA
    Public Property PlacePersonNumber As Integer = 15

    Public Sub GetData(ByVal dbOperate As Database)
        ' Only rows with a NULL [設定端末] are read, so terminal-specific rows are never applied here.
        ' Rows are applied one after another, so when two rows carry the same [CodeS], the last
        ' one returned wins.
        SettingRows.Apply(Me, dbOperate.GetDataTable("SELECT [CodeS],[DataI],[DataS] FROM [汎用マスタ] WHERE [ID] = 'SYSTEM' AND [設定端末] IS NULL;"))
    End Sub
End Class

Public Enum AcceptKanaTextKind
    KATAKANA
    HIRAGANA
End Enum

Public Enum OathLabelKind
    NONE
End Enum

''' <summary>
''' 端末設定（AppGlobal.Terminal）。[汎用マスタ] の ID='TERMINAL' で [設定端末] がこの端末名の行で上書きします。
''' </summary>
Public Class TerminalSetting
    ''' <summary>
    ''' GetData uses ComputerName as the [設定端末] key. It must therefore be changed before GetData is
    ''' called if another terminal's rows are wanted.
    ''' </summary>
    Public Property ComputerName As String = Environment.MachineName
    Public Property AcceptPlaceCode As String = ""
    Public Property LabelLayoutBefore As String = ""
    Public Property PrintLabelBefore As Boolean = False
    Public Property PrintOathLabelBefore As OathLabelKind = OathLabelKind.NONE
    Public Property PrintOathLabelRepresentBefore As Boolean = False

    Public Sub GetData(ByVal dbOperate As Database)
        SettingRows.Apply(Me, dbOperate.GetDataTable("SELECT [CodeS],[DataI],[DataS] FROM [汎用マスタ] WHERE [ID] = 'TERMINAL' AND [設定端末] = @p0;", ComputerName))
    End Sub
End Class

Friend Class SettingRows
    ''' <summary>各行の [CodeS] と同じ名前のプロパティに、[DataS]（なければ [DataI]）を設定します。</summary>
    Public Shared Sub Apply(ByVal target As Object, ByVal rows As DataTable)
        For Each row As DataRow In rows.Rows
            ' DataS is taken whenever it is not DBNull, even when it is empty. For example, DataS
            ' "" with DataI 1 sets "".
            Dim value As Object = If(IsDBNull(row("DataS")), row("DataI"), row("DataS"))
            ' Late binding converts the value to the property's type; for example, DataI 0 becomes
            ' False for a Boolean property. A [CodeS] that matches no property, or a value that
            ' cannot convert, throws and stops the remaining rows.
            CallByName(target, CStr(row("CodeS")), CallType.Let, value)
        Next
    End Sub
End Class
