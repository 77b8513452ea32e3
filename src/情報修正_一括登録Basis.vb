Imports System.Data.Common

''' <summary>
''' 一括登録画面（４か月抹消など）の基底フォーム。
''' 対象：基準日の mint抹消基準月数 か月前の日以前の異動日をもつ異動が [選挙人異動情報] にあり、
''' 異動事由コード mstr処理対象異動事由コード の行がまだない選挙人。
''' OmitCheckBox を入れると、その Tag の異動事由コードの行がある選挙人も対象から除きます。
''' 登録：対象者ごとに mstr処理対象異動事由コード の行を１行（異動事由種別は [異動事由コードマスタ]）、１トランザクションで書きます。
''' </summary>
Public Class 情報修正_一括登録Basis

    ''' <summary>
    ''' Derived screens set this after construction; Form_Load, the search and the insert all read
    ''' it. Both queries convert it with CInt, so it must hold a numeric code.
    ''' </summary>
    Protected mstr処理対象異動事由コード As String
    ''' <summary>
    ''' Months counted back from the base date to get the search cutoff.
    ''' </summary>
    Protected mint抹消基準月数 As Integer
    ''' <summary>最後の対象検索の結果（個人番号, 名簿区分, 執行日, 異動日, 漢字氏名, カナ氏名）。</summary>
    Protected mTargets As DataTable

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' 派生画面はコンストラクタの後で条件を設定するので、ここで表示に反映します。
        Me.BaseDateTextbox.Text = AppGlobal.Format.ToJP(Date.Today)
        Me.RuleLabel.Text = "異動日が基準日の " & mint抹消基準月数 & " か月以上前で、未登録の選挙人が対象です。"
        ' Tag holds a 異動事由コード; with no Tag the checkbox keeps its designer caption, and the search
        ' uses it only when checked.
        If Me.OmitCheckBox.Tag IsNot Nothing Then
            Try
                Dim dt As DataTable = DB.GetDataTable("SELECT TOP 1 [名称] FROM [異動事由コードマスタ] WHERE [異動事由コード] = @p0;", CInt(Me.OmitCheckBox.Tag))
                ' When the code has no master row, the raw code is shown in place of its name.
                Me.OmitCheckBox.Text = "「" & If(dt.Rows.Count = 0, CStr(Me.OmitCheckBox.Tag), GetString(dt.Rows(0)("名称"))) & "」の異動がある選挙人を除く"
            Catch ex As Exception
                ShowErrorBox(User, "異動事由コードマスタの取得中にエラーが発生しました。", ex)
            End Try
        End If
    End Sub

    Private Sub SearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click
        Dim datBase As Date
        If Not AppGlobal.Format.TryParseDate(Me.BaseDateTextbox.Text, datBase) Then
            ShowInformationBox(Me, "基準日を正しく入力してください。")
            Return
        End If
        ' AddMonths keeps the day where it can, so with 4 months a base date of 1990/06/15 gives
        ' 19900215; a change dated 19900115 qualifies and 19900315 does not. AddMonths clamps to
        ' month end, so 4 months before 2024/06/30 is 20240229.
        Dim intLimit As Integer = CInt(datBase.AddMonths(-mint抹消基準月数).ToString("yyyyMMdd"))
        ' チェックを入れたときは Tag のコードの行がある選挙人も除きます。
        Dim strOmitCode As String = If(Me.OmitCheckBox.Checked, CStr(Me.OmitCheckBox.Tag), mstr処理対象異動事由コード)
        ' Rows are grouped per voter (個人番号, 名簿区分, 執行日), so one voter with several old changes is
        ' listed once, with the latest 異動日 on or before the cutoff. When unchecked, @p1 and @p2
        ' carry the same code, so only the voter's own target-code row excludes them.
        Dim strSql As String = "SELECT d.[個人番号], d.[名簿区分], d.[執行日], MAX(d.[異動日]) AS [異動日], MAX(t.[漢字氏名]) AS [漢字氏名], MAX(t.[カナ氏名]) AS [カナ氏名]" &
            " FROM [選挙人異動情報] d INNER JOIN [選挙人台帳] t ON t.[個人番号]=d.[個人番号] AND t.[名簿区分]=d.[名簿区分] AND t.[執行日]=d.[執行日]" &
            " WHERE d.[異動日] <= @p0 AND NOT EXISTS (SELECT * FROM [選挙人異動情報] x" &
            " WHERE x.[個人番号]=d.[個人番号] AND x.[名簿区分]=d.[名簿区分] AND x.[執行日]=d.[執行日] AND x.[異動事由コード] IN (@p1, @p2))" &
            " GROUP BY d.[個人番号], d.[名簿区分], d.[執行日] ORDER BY d.[名簿区分], d.[個人番号];"
        Try
            ' Results are kept in mTargets for GetRegisterTargets; when GetDataTable throws, the
            ' assignment does not happen and ShowTargets is not called.
            mTargets = DB.GetDataTable(strSql, intLimit, CInt(mstr処理対象異動事由コード), CInt(strOmitCode))
        Catch ex As Exception
            ShowErrorBox(User, "選挙人異動情報の取得中にエラーが発生しました。", ex, strSql)
            Return
        End Try
        ShowTargets(mTargets)
    End Sub

    ''' <summary>対象検索の結果を表示します。</summary>
    Protected Overridable Sub ShowTargets(ByVal dtTargets As DataTable)
        Me.CountLabel.Text = "対象者：" & dtTargets.Rows.Count & " 件"
        ' Register is enabled only when the last search found at least one voter.
        Me.RegisterButton.Enabled = dtTargets.Rows.Count > 0
    End Sub

    ''' <summary>登録する対象者（この画面では検索結果のすべて）。</summary>
    Protected Overridable Function GetRegisterTargets() As DataRow()
        Return mTargets.Rows.Cast(Of DataRow).ToArray
    End Function

    Private Sub RegisterButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RegisterButton.Click
        Dim rows() As DataRow = GetRegisterTargets()
        If rows.Length = 0 Then
            ShowInformationBox(Me, "登録する対象者がいません。")
            Return
        End If
        ' The base date is read from the box again here, so the inserted 異動日 is what the box holds
        ' at the time of the click.
        Dim datBase As Date = AppGlobal.Format.ParseDate(Me.BaseDateTextbox.Text)
        If Not ShowQuestionBox(Me, rows.Length & " 件の対象者に異動を登録します。↓よろしいですか？") Then Return

        ' The base date as yyyyMMdd, e.g. 1990/06/15 becomes 19900615, and is written as both
        ' 異動届出日 and 異動日 (@p3 is used twice).
        Dim intDay As Integer = CInt(datBase.ToString("yyyyMMdd"))
        ' INSERT…SELECT takes 異動事由種別 from the master row matching the voter's 名簿区分 and the code.
        ' If no master row matches, nothing is inserted and that voter adds 0 to intCount, so the
        ' reported count can be lower than rows.Length.
        Dim strSql As String = "INSERT INTO [選挙人異動情報] ([個人番号],[名簿区分],[執行日],[異動事由種別],[異動事由コード],[異動届出日],[異動日],[異動処理日],[異動修正区分],[UpdateTime],[UpdateUser])" &
            " SELECT @p0, @p1, @p2, m.[異動事由種別], m.[異動事由コード], @p3, @p3, NOW(), 0, NOW(), @p4" &
            " FROM [異動事由コードマスタ] m WHERE m.[名簿区分]=@p1 AND m.[異動事由コード]=@p5;"
        Dim intCount As Integer = 0
        Dim dbTran() As DbTransaction = Nothing
        Try
            DB.OpenConnection(False)
            ' All voters are written in one transaction: Commit after the loop, Rollback in Catch.
            ' dbTran stays Nothing if opening it throws, so Catch only rolls back a transaction
            ' that was opened.
            dbTran = DB.GetDataTransaction(IsolationLevel.Serializable)
            Dim dbCmd() As DbCommand = DB.GetDataCommand()
            For Each row As DataRow In rows
                intCount += DB.ExecuteCommandSql(dbCmd(0), strSql, row("個人番号"), row("名簿区分"), row("執行日"), intDay, User.UserID, CInt(mstr処理対象異動事由コード))
            Next
            dbTran(0).Commit()
        Catch ex As Exception
            If dbTran IsNot Nothing Then dbTran(0).Rollback()
            ShowErrorBox(User, "選挙人異動情報の登録中にエラーが発生しました。", ex, strSql)
            Return
        Finally
            ' Runs after Commit and after Rollback alike.
            DB.CloseConnection(False)
        End Try
        ShowInformationBox(Me, intCount & " 件の異動を登録しました。")
        ' Searching again refreshes the count; the voters just registered now have the target-code
        ' row and drop out of the result.
        Me.SearchButton.PerformClick()
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        Me.Close()
    End Sub
End Class
