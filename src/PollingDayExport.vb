Option Compare Text

' 上流連携_当日用分割処理の本体：画面の表示（執行日・テーブル・投票区）と、チェックしたテーブルを
' Access ファイル（.mdb）へ書き出す流れ（各テーブルの export 関数を呼びます）。
Partial Public Class 上流連携_当日用分割処理

    ''' <summary>
    ''' True only while OutputDBButton_Click is writing tables; FormClosing refuses to close the
    ''' form while it is set.
    ''' </summary>
    Private mIsRunning As Boolean       '書き出し中は True

    ''' <summary>執行日とテーブルの一覧を表示します。</summary>
    Private Sub 上流連携_当日用分割処理_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Without a created database the combo and grids stay empty, and Shown then returns at
        ' once because no date is selected.
        If AppGlobal.DB Is Nothing OrElse AppGlobal.DB.IsCreated = False Then Return
        NowDateTime = Now

        '執行日（汎用マスタの執行予定日、なければ選挙情報の執行日）
        Dim days As DataTable = AppGlobal.DB.GetDataTable("SELECT [DataD] FROM [汎用マスタ] WHERE [ID] = @p0 AND [DataD] IS NOT NULL ORDER BY [DataD] DESC;", CID_MST_EXECDAY)
        ' Falls back to the distinct execute days in 選挙情報 only when the master holds no
        ' execute-day rows.
        If days.Rows.Count = 0 Then
            days = AppGlobal.DB.GetDataTable("SELECT DISTINCT [執行日] FROM [選挙情報] WHERE [執行日] IS NOT NULL ORDER BY [執行日] DESC;")
        End If
        For Each row As DataRow In days.Rows
            ' The time part is dropped so each item is a plain date. Items keep the descending
            ' query order.
            ExecuteDateCombobox.Items.Add(GetDate(row(0)).Date)
        Next
        ' Index 0 is the latest date because of the DESC ordering.
        If ExecuteDateCombobox.Items.Count > 0 Then ExecuteDateCombobox.SelectedIndex = 0

        '出力テーブル（書き出し関数のあるものをチェック）
        For Each strTable As String In tableName
            ' The check box is ticked only when an export function exists. Unticked rows are still
            ' listed, but OutputDBButton_Click filters them out even if the user ticks them.
            TableSelectDGV.Rows.Add(getExportFunction(strTable) IsNot Nothing, strTable)
        Next
    End Sub

    ''' <summary>選んだ執行日の投票区と選挙人数を表示します。</summary>
    Private Sub 上流連携_当日用分割処理_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If ExecuteDateCombobox.SelectedItem Is Nothing Then Return
        Dim datExecute As Date = CDate(ExecuteDateCombobox.SelectedItem)
        ' The half-open range from the day to the next day also catches ledger rows whose 執行日
        ' carries a time. The LEFT JOIN with COUNT of 個人番号 keeps districts with no electors,
        ' showing 0.
        Dim votes As DataTable = AppGlobal.DB.GetDataTable(
            "SELECT v.[投票区コード], v.[投票区名], COUNT(d.[個人番号]) FROM [投票区情報] v" &
            " LEFT JOIN [選挙人台帳] d ON d.[投票区コード] = v.[投票区コード] AND d.[執行日] >= @p0 AND d.[執行日] < @p1" &
            " GROUP BY v.[投票区コード], v.[投票区名] ORDER BY v.[投票区コード];", datExecute, datExecute.AddDays(1))
        ' The grid is cleared first so its rows are replaced rather than appended.
        VoteSelectDGV.Rows.Clear()
        For Each row As DataRow In votes.Rows
            ' Every district starts ticked, and the last column starts empty.
            VoteSelectDGV.Rows.Add(True, GetString(row(0)), GetString(row(1)), GetInteger(row(2)), "")
        Next
        ExecuteDateCombobox.Focus()
    End Sub

    ''' <summary>書き出し中は閉じません。出力先ファイルを閉じます。</summary>
    Private Sub 上流連携_当日用分割処理_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here keeps mdbDatabase open until the export loop reaches its Finally.
        If mIsRunning Then
            e.Cancel = True
            Return
        End If
        If mdbDatabase IsNot Nothing Then mdbDatabase.Close()
        mdbDatabase = Nothing
    End Sub

    ''' <summary>テーブル名（大文字小文字を区別しない）の書き出し関数。ないものは Nothing です。</summary>
    Private Function getExportFunction(ByVal strTable As String) As Func(Of Date, String, Boolean)
        ' Option Compare Text makes these string cases ignore case, so "ken_add" selects
        ' exportKEN_add.
        Select Case strTable
            Case "KEN_add2" : Return AddressOf exportKEN_add2
            Case "KEN_add" : Return AddressOf exportKEN_add
            Case "選挙人異動情報" : Return AddressOf exportElectorChange
            Case "入場券返送情報" : Return AddressOf exportTicketReturn
            Case "選挙情報" : Return AddressOf exportElectionInfo
            Case "投票者数情報" : Return AddressOf exportVoterCount
            Case "投票録情報" : Return AddressOf exportVoteRec
            Case "投票立会人情報" : Return AddressOf exportVoteRefer
            Case "投票録集計情報" : Return AddressOf exportVoteSum
            Case "投票情報" : Return AddressOf exportVoteInfo
            Case "ユーザー情報" : Return AddressOf exportUserInfo
            Case "グループ情報" : Return AddressOf exportGroupInfo
            Case "汎用マスタ" : Return AddressOf exportCommMaster
            Case "メッセージマスタ" : Return AddressOf exportMessageMaster
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' 書き出しに失敗した時の片付け：コマンドとコマンドビルダーを破棄し（ビルダーは共有の mdbAdapter から外れます）、
    ''' 共有の DataSet に残った表の行（追加した行も）を消して、次の書き出しで二重に追加されないようにします。
    ''' </summary>
    Private Sub releaseExport(ByVal cmd As IDisposable, ByVal builder As IDisposable, ByVal strTable As String)
        If cmd IsNot Nothing Then cmd.Dispose()
        If builder IsNot Nothing Then builder.Dispose()
        ' The Contains guard makes this a no-op when the table was never loaded into mdbDataSet.
        If mdbDataSet.Tables.Contains(strTable) Then mdbDataSet.Tables(strTable).Clear()
    End Sub

    ''' <summary>チェックしたテーブルを、出力先ファイルへ執行日の分だけ書き出します。</summary>
    Private Sub OutputDBButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OutputDBButton.Click
        If ExecuteDateCombobox.SelectedItem Is Nothing Then Return
        If Not IO.Directory.Exists(PrmDBDirTextbox.Text) Then
            ShowErrorBox(AppGlobal.User, "出力先フォルダがありません。", Nothing)
            Return
        End If
        Dim strFile As String = IO.Path.Combine(PrmDBDirTextbox.Text, PrmDBNameTextbox.Text)
        ' The name is tested for emptiness separately, because Combine with an empty name yields
        ' the folder path itself. The target file must already exist with content, because nothing
        ' here creates it.
        If PrmDBNameTextbox.Text = "" OrElse Not IO.File.Exists(strFile) OrElse New IO.FileInfo(strFile).Length = 0 Then
            ShowErrorBox(AppGlobal.User, "出力先ファイルがないか、空です。↓" & strFile, Nothing)
            Return
        End If

        Dim datExecute As Date = CDate(ExecuteDateCombobox.SelectedItem)
        Dim strTables = TableSelectDGV.Rows.Cast(Of DataGridViewRow).Where(Function(row) CBool(row.Cells(chSelectTable.Index).Value)) _
            .Select(Function(row) CStr(row.Cells(col_TableName.Index).Value)).Where(Function(t) getExportFunction(t) IsNot Nothing).ToArray
        Dim strDone As New List(Of String), strFailed As New List(Of String)
        Try
            ' A single connection in the shared mdbDatabase field serves every export function in
            ' the loop below.
            mdbDatabase = New clsOperateMDB(strFile)
        Catch ex As Exception
            ShowErrorBox(AppGlobal.User, "出力先ファイルを開けません。", ex)
            Return
        End Try

        ' This flag is raised only after the file opened, so a failed open leaves the form
        ' closable.
        mIsRunning = True
        ProglessPanel.Visible = True
        ' Math.Max keeps the maximum at least 1. With no tables chosen the loop is skipped and the
        ' bar is set to 1.
        ProcessingPGB.Maximum = Math.Max(strTables.Length, 1)
        Try
            For i As Integer = 0 To strTables.Length - 1
                ProcessingLabel.Text = strTables(i) & " を出力しています。"
                ' The bar is set before each export, so it shows how many tables have already
                ' finished.
                ProcessingPGB.Value = i
                ' The loop runs on the UI thread, so the panel is repainted explicitly to show the
                ' new label and value.
                ProglessPanel.Refresh()
                ' A False result lists the table as failed. An exception leaves the loop, passes
                ' through Finally, and skips the summary message.
                If getExportFunction(strTables(i))(datExecute, "") Then strDone.Add(strTables(i)) Else strFailed.Add(strTables(i))
            Next
            ProcessingPGB.Value = ProcessingPGB.Maximum
        Finally
            ' This runs on both normal completion and exceptions, so the file is never left open
            ' and the busy flag is always cleared.
            mdbDatabase.Close()
            mdbDatabase = Nothing
            mIsRunning = False
            ProglessPanel.Visible = False
        End Try
        ' For example, with A and B done and C failed the text is "出力しました：A、B↓失敗：C".
        ShowInformationBox(Me, "出力しました：" & String.Join("、", strDone) & If(strFailed.Count > 0, "↓失敗：" & String.Join("、", strFailed), ""))
    End Sub

    Private Sub SelectAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectAllButton.Click
        For Each row As DataGridViewRow In VoteSelectDGV.Rows
            row.Cells(chSelect.Index).Value = True
        Next
    End Sub

    Private Sub ReleaseAllButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReleaseAllButton.Click
        For Each row As DataGridViewRow In VoteSelectDGV.Rows
            row.Cells(chSelect.Index).Value = False
        Next
    End Sub

    ''' <summary>出力先（副DBも）のフォルダを選びます。</summary>
    Private Sub DirReferButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrmDBDirReferButton.Click, SubDBDirReferButton.Click
        ' One handler serves both browse buttons, and sender picks which folder box is updated.
        Dim txtDir As ControlBasisTextbox = If(sender Is PrmDBDirReferButton, PrmDBDirTextbox, SubDBDirTextbox)
        Using dlg As New FolderBrowserDialog With {.SelectedPath = txtDir.Text}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtDir.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub CloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseButton.Click
        ' Closing goes through FormClosing, so it is refused while an export is running.
        Me.Close()
    End Sub

End Class
