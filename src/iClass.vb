''' <summary>
''' 署名簿の画面で共有する値と変換：代筆者の情報（署名簿_代筆者 との受け渡し）、半角の確認、端末の受付窓口と開票区。
''' </summary>
Public Class iClass
    ''' <summary>代筆者の情報 0 氏名、1 住所、2 生年月日、3 名簿番号、4 相違点、5 照合（代筆照合のコード）</summary>
    Public Shared b代筆() As String = New String(0 To 5) {}

    ''' <summary>文字列がすべて半角なら True を返します。</summary>
    Public Shared Function Check半角(ByVal strValue As String) As Boolean
        ' Narrow conversion turns full-width characters into half-width ones, so the string is
        ' unchanged only when nothing needed converting. For example, "ABC" gives True and "ＡＢＣ"
        ' gives False; "" gives True.
        Return StrConv(strValue, VbStrConv.Narrow) = strValue
    End Function

    ''' <summary>端末（コンピュータ名）の受付窓口（[汎用マスタ] TERMINAL の AcceptPlaceCode、なければ空）を返します。</summary>
    Public Shared Function ConvPC_Mado(ByVal strComputerName As String) As String
        ' The database is queried directly each time, reading only the AcceptPlaceCode row for the
        ' given computer name, independent of any loaded TerminalSetting.
        Dim table As DataTable = AppGlobal.DB.GetDataTable("SELECT [DataS] FROM [汎用マスタ] WHERE [ID] = 'TERMINAL' AND [設定端末] = @p0 AND [CodeS] = 'AcceptPlaceCode';", strComputerName)
        ' Both a missing row and a NULL [DataS] give "".
        If table.Rows.Count = 0 OrElse IsDBNull(table.Rows(0)("DataS")) Then Return ""
        Return CStr(table.Rows(0)("DataS"))
    End Function

    ''' <summary>受付窓口（受付場所コード）で受け付ける開票区（開票区名、開票区コード）を返します。</summary>
    Public Shared Function ConvMado_Kai(ByVal strPlaceCode As String) As DataTable
        ' The inner join drops links whose [開票区コード] has no row in [開票区情報]. An unknown place code
        ' yields an empty table, not an error.
        Return AppGlobal.DB.GetDataTable("SELECT k.[開票区名],k.[開票区コード] FROM [受付可能開票区情報] u INNER JOIN [開票区情報] k ON k.[開票区コード] = u.[開票区コード] WHERE u.[受付場所コード] = @p0 ORDER BY k.[開票区コード];", strPlaceCode)
    End Function
End Class
