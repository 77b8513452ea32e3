''' <summary>
''' 受付画面の基底（FormBasisAcceptBase の部分クラス）：受付種別、マスタの読み込み、受付後のラベルの印刷、背景画像、
''' ラベル用のバーコード・名簿番号の文字列、投票情報の名称列。
''' </summary>
Partial Public Class FormBasisAcceptBase

    ''' <summary>受付の種別</summary>
    Public Enum AcceptKind
        期日前
    End Enum

    ''' <summary>画面を初期化したときの端末の時刻</summary>
    Public SaveSystemTime As Date

    ''' <summary>
    ''' 区域、性別、ラベル印字項目のマスタを読み込みます。ラベル印字項目は既定（１行目から漢字氏名、カナ氏名、生年月日、
    ''' 名簿番号、選挙名称、発行日時、発行場所、追記なし）を、[汎用マスタ] ID='LABEL' の行（CodeS 'Item' または 'Append'、
    ''' CodeI = 行 0～6、DataI = LabelItem）で上書きします。
    ''' </summary>
    Protected Sub LoadMasters()
        MstConstituency = New Constituency
        MstConstituency.GetData(AppGlobal.DB)
        Mst性別 = GetMst性別()
        ' Seven entries, indexes 0 to 6, one for each printed line; the query below keeps CodeI
        ' between 0 and 6, so every override lands inside this array.
        Mstラベル出力項目 = {LabelItem.漢字氏名, LabelItem.カナ氏名半角, LabelItem.生年月日, LabelItem.名簿番号, LabelItem.選挙名称, LabelItem.発行日時, LabelItem.発行場所}
        ' Seven append slots that start as LabelItem.None, the enum's zero value, so a line gets
        ' no appended item unless a database row supplies one.
        Mstラベル出力項目追記 = New LabelItem(6) {}
        ' The query has no ORDER BY, so when two rows share CodeS and CodeI, the row read last
        ' wins.
        For Each row As DataRow In AppGlobal.DB.GetDataTable("SELECT [CodeS],[CodeI],[DataI] FROM [汎用マスタ] WHERE [ID] = 'LABEL' AND [CodeI] BETWEEN 0 AND 6;").Rows
            If CStr(row("CodeS")) = "Append" Then
                Mstラベル出力項目追記(CInt(row("CodeI"))) = CType(row("DataI"), LabelItem)
            Else
                ' Any CodeS other than 'Append', not only 'Item', replaces the main item for that
                ' line, and DataI is taken as the LabelItem integer value.
                Mstラベル出力項目(CInt(row("CodeI"))) = CType(row("DataI"), LabelItem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 受付後のラベル：選挙ごとに getPrintLabelLine の７行を１枚にして、既定のプリンタへ１つの文書で印刷します。
    ''' 文書名はラベルのレイアウト名（空なら「ラベル」）です。行を作れなかった選挙（エラーは表示済み）は印刷しません。
    ''' </summary>
    Protected Sub PrintAcceptLabels(ByVal datVoter As DataRow, ByVal datVoteInfo As DataTable, ByVal elections() As ElectionData, ByVal strLayoutName As String)
        Dim labels As New List(Of String())
        For Each elec As ElectionData In elections
            Dim strLines() As String = getPrintLabelLine(datVoter, datVoteInfo, elec.ID, Nothing, Nothing)
            If strLines IsNot Nothing Then labels.Add(strLines)
        Next
        If labels.Count = 0 Then Return
        Using doc As New Printing.PrintDocument With {.DocumentName = If(String.IsNullOrEmpty(strLayoutName), "ラベル", strLayoutName)}
            ' The PrintPage handler below shares this counter; it picks the label for the current
            ' page and goes up by one per page.
            Dim intLabel As Integer = 0
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As Printing.PrintPageEventArgs)
                    ' Mono はプリンタへの文字をポイントで置くため、ポイント単位（1/100 インチ × 0.72）で描きます。
                    e.Graphics.PageUnit = GraphicsUnit.Point
                    Using font As New Font("MS UI Gothic", 10.0!)
                        ' MarginBounds is in hundredths of an inch, and one hundredth of an inch
                        ' is 0.72 point, so a margin of 100 becomes 72 points, which is one inch.
                        Dim y As Single = e.MarginBounds.Top * 0.72!
                        For Each strLine As String In labels(intLabel)
                            e.Graphics.DrawString(strLine, font, Brushes.Black, e.MarginBounds.Left * 0.72!, y)
                            y += font.SizeInPoints * 1.5! '行の間隔は文字の大きさの 1.5 倍（ポイント）
                        Next
                    End Using
                    intLabel += 1
                    ' Each page prints one label, so with three labels the handler runs three
                    ' times and stops once intLabel reaches 3.
                    e.HasMorePages = intLabel < labels.Count
                End Sub
            Try
                ' Print raises PrintPage once for each page; an exception from the printer or the
                ' handler is shown in an error box instead of being thrown, and the Using block
                ' still disposes the document.
                doc.Print()
            Catch ex As Exception
                ShowErrorBox(AppGlobal.User, "ラベルの印刷中にエラーが発生しました。", ex)
            End Try
        End Using
    End Sub

    ''' <summary>画面の背景を My.Resources の画像 strImageName にします（Nothing や見つからない名前なら変えません）。</summary>
    Protected Sub InitializeImage(ByVal strImageName As String)
        If String.IsNullOrEmpty(strImageName) Then Return
        ' GetObject returns Nothing for an unknown name, and TryCast yields Nothing for a resource
        ' that is not an image, so in both cases the background stays unchanged.
        Dim image As Image = TryCast(My.Resources.ResourceManager.GetObject(strImageName), Image)
        If image IsNot Nothing Then Me.BackgroundImage = image
    End Sub

    ''' <summary>ラベルのバーコード：個人番号を AppGlobal.System.PlacePersonNumber 桁に０で埋めた文字列（個人番号がなければ空）。</summary>
    Protected Function getBarcodeText(ByRef datVoter As DataRow, ByRef intElectionID As Integer) As String
        Dim lngNumber As Long = GetLong(datVoter("個人番号"))
        If lngNumber = Long.MinValue Then Return ""
        ' For example, 123 with a width of 8 gives 00000123; PadLeft never shortens, so a number
        ' longer than the width is returned whole.
        Return lngNumber.ToString.PadLeft(AppGlobal.System.PlacePersonNumber, "0"c)
    End Function

    ''' <summary>
    ''' 名簿番号：使う項目（AcceptText… が Nothing でないもの）の投票区・簿冊・頁・行を "-" でつなぎます。
    ''' bolWithCaption なら各値の前に項目名を付け、空白でつなぎます。値のない項目があれば空文字です。
    ''' </summary>
    Protected Function GetListNumberText(ByVal datVoter As DataRow, ByVal bolWithCaption As Boolean) As String
        Dim parts As New List(Of String)
        Dim items(,) As String = {{AppGlobal.System.AcceptTextVote, "投票区コード"}, {AppGlobal.System.AcceptTextBook, "簿冊番号"},
                                  {AppGlobal.System.AcceptTextPage, "頁番号"}, {AppGlobal.System.AcceptTextLine, "行番号"}}
        For i As Integer = 0 To items.GetLength(0) - 1
            ' In Visual Basic a string compared with Nothing is also equal when it is empty, so
            ' both Nothing and an empty caption drop the item.
            If items(i, 0) = Nothing Then Continue For
            Dim strValue As String = GetString(datVoter(items(i, 1))).Trim
            ' A single blank value makes the whole number empty rather than partial.
            If strValue.Length = 0 Then Return ""
            parts.Add(If(bolWithCaption, items(i, 0) & strValue, strValue))
        Next
        ' Without captions, values 01, 2, 3 and 4 give 01-2-3-4.
        Return String.Join(If(bolWithCaption, " ", "-"), parts)
    End Function

    ''' <summary>
    ''' 投票情報に名称列 投票事由T、投票方法T、不在施設番号T、不在請求方法T を加えます。名称はコードの
    ''' 文字列です。bolOverwrite なら既にある名称列も書き直します。
    ''' </summary>
    Protected Sub GetVoterVoteInfoSetNameColumns(ByRef datVoteInfo As DataTable, ByVal bolOverwrite As Boolean)
        For Each strColumn As String In {"投票事由", "投票方法", "不在施設番号", "不在請求方法"}
            ' An existing name column is kept unless bolOverwrite is set; otherwise the column is
            ' created when missing and every row is refilled.
            If datVoteInfo.Columns.Contains(strColumn & "T") AndAlso Not bolOverwrite Then Continue For
            If Not datVoteInfo.Columns.Contains(strColumn & "T") Then datVoteInfo.Columns.Add(strColumn & "T", GetType(String))
            For Each row As DataRow In datVoteInfo.Rows
                ' The code column must exist in the table, and DBNull codes become empty strings
                ' through GetString.
                row(strColumn & "T") = GetString(row(strColumn))
            Next
        Next
    End Sub
End Class

''' <summary>ラベルの印字項目</summary>
Public Enum LabelItem
    ''' <summary>
    ''' DataI in [汎用マスタ] stores these members as integers, so moving or inserting members changes
    ''' the meaning of stored settings; None, value 0, means no item.
    ''' </summary>
    None
    バーコード
    漢字氏名
    カナ氏名半角
    カナ氏名全角
    生年月日
    名簿番号
    選挙名称
    投票事由
    投票区名
    性別漢字
    性別MW表記
    性別MF表記
    性別12表記
    選挙管理委員会名
    施設管理番号
    選挙短縮名
    施設名
    発行日時
    発行場所
    市区町村名
    選挙管理委員長名
    選挙区名
    半角空白
    発行日付
    投票方法
    人数カウンタ
    請求方法
    投票所名称
End Enum
