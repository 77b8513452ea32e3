''' <summary>
''' 署名簿帳票（署名簿画面の F11 から FormSelector.Show_署名簿帳票 で開きます）。
''' その執行日の [署名簿情報] の行（空の簿冊・頁・行 Integer.MinValue は空欄）を、[選挙人台帳] の氏名とともに簿冊・頁・行の順に並べた帳票を印刷プレビューで表示し、
''' プレビューの「印刷」で印刷します。
''' </summary>
Public Class 署名簿帳票
    Inherits 帳票プレビュー

    ''' <summary>帳票の行</summary>
    Friend ReadOnly List As New DataTable

    Public Sub New(ByVal datExecuteDay As Date)
        ' Columns.Add(name) creates String columns, so every value is stored as text (the tests
        ' read 行 back as "3").
        For Each name As String In {"個人番号", "氏名", "簿冊", "頁", "行", "署名簿記入日", "署名簿受付日", "照合"}
            List.Columns.Add(name)
        Next
        ' Integer.MinValue is passed as @p1 so that NULLIF turns that value into NULL and the cell
        ' prints blank; ORDER BY uses the raw columns, so those rows sort first. The LEFT JOIN
        ' keeps signatures without a 台帳 row, with an empty name, and datExecuteDay.Date drops any
        ' time part.
        Dim signs As DataTable = DB.GetDataTable("SELECT s.[個人番号],v.[漢字氏名],NULLIF(s.[簿冊番号],@p1) AS [簿冊番号],NULLIF(s.[頁番号],@p1) AS [頁番号],NULLIF(s.[行番号],@p1) AS [行番号],s.[署名簿記入日],s.[署名簿受付日],s.[照合]" &
            " FROM [署名簿情報] s LEFT JOIN [選挙人台帳] v ON v.[個人番号] = s.[個人番号] AND v.[名簿区分] = s.[名簿区分] AND v.[執行日] = s.[執行日]" &
            " WHERE s.[執行日] = @p0 ORDER BY s.[簿冊番号],s.[頁番号],s.[行番号],s.[個人番号];", datExecuteDay.Date, Integer.MinValue)
        For Each row As DataRow In signs.Rows
            List.Rows.Add(row("個人番号").ToString, row("漢字氏名").ToString, row("簿冊番号").ToString, row("頁番号").ToString, row("行番号").ToString,
                          Format.ToJP(row("署名簿記入日")), Format.ToJP(row("署名簿受付日")), row("照合").ToString)
        Next
        Me.Document = New ListPrintDocument("署名簿　（執行日 " & Format.ToJP(datExecuteDay) & "）", List)
        Me.Text = "署名簿帳票"
    End Sub
End Class
