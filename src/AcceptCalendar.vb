''' <summary>
''' 日付を選ぶカレンダー。表のセルの日付（なければ今日）の月を開き、日を押すとその日付（yyyy/MM/dd）をセルに入れて閉じます。
''' ＜／＞で前月・翌月にします。日はボタンで並べます（Mono の MonthCalendar は日を描かないため）。
''' </summary>
Public Class AcceptCalendar
    Inherits Form

    Friend WithEvents BtnPrevious, BtnNext, BtnCancel As Button
    Friend LblMonth As Label
    ''' <summary>
    ''' Six rows of seven buttons cover any month. Index i sits in column i Mod 7, with Sunday in
    ''' column 0, and in row i \ 7.
    ''' </summary>
    Friend ReadOnly BtnDays(41) As Button
    Private ReadOnly mCell As DataGridViewCell
    ''' <summary>
    ''' mSelected is the highlighted day, taken from the cell or else today. mMonth always holds the
    ''' 1st of the month on show.
    ''' </summary>
    Private mSelected, mMonth As Date

    Public Sub New(ByVal cell As DataGridViewCell, ByVal owner As Form)
        mCell = cell
        Me.Owner = owner
        Me.Text = "日付の選択"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(300, 290)
        BtnPrevious = New Button With {.Text = "<", .Location = New Point(10, 8), .Size = New Size(40, 28)}
        LblMonth = New Label With {.Location = New Point(55, 8), .Size = New Size(190, 28), .TextAlign = ContentAlignment.MiddleCenter}
        BtnNext = New Button With {.Text = ">", .Location = New Point(250, 8), .Size = New Size(40, 28)}
        BtnCancel = New Button With {.Text = "キャンセル", .Location = New Point(200, 254), .Size = New Size(90, 28), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {BtnPrevious, LblMonth, BtnNext, BtnCancel})
        For i As Integer = 0 To 6
            Me.Controls.Add(New Label With {.Text = "日月火水木金土".Substring(i, 1), .Location = New Point(10 + i * 40, 42), .Size = New Size(40, 20), .TextAlign = ContentAlignment.MiddleCenter})
        Next
        For i As Integer = 0 To 41
            ' For example, i = 15 gives column 1 and row 2, so the button sits at (50, 126).
            BtnDays(i) = New Button With {.Location = New Point(10 + (i Mod 7) * 40, 64 + (i \ 7) * 31), .Size = New Size(40, 31)}
            AddHandler BtnDays(i).Click, AddressOf BtnDay_Click
            Me.Controls.Add(BtnDays(i))
        Next
        Me.CancelButton = BtnCancel
        mSelected = Date.Today
        ' Convert.ToString turns a Nothing or DBNull cell value into an empty string, and
        ' TryParseDate writes into mSelected by reference.
        If cell IsNot Nothing Then AppGlobal.Format.TryParseDate(Convert.ToString(cell.Value), mSelected)
        ' If parsing leaves Date.MinValue, the dialog falls back to today.
        If mSelected = Date.MinValue Then mSelected = Date.Today
        ' Keeping day 1 means AddMonths never clamps the day when paging through months.
        mMonth = New Date(mSelected.Year, mSelected.Month, 1)
        showMonth()
    End Sub

    ''' <summary>mMonth の月の日を、その週の日曜日から６週分並べます。</summary>
    Private Sub showMonth()
        LblMonth.Text = mMonth.ToString("yyyy年M月")
        ' This steps back to the Sunday of the week that holds the 1st. If the 1st is a Wednesday
        ' (DayOfWeek = 3), the grid starts 3 days earlier, on the previous month's last Sunday.
        Dim datStart As Date = mMonth.AddDays(-CInt(mMonth.DayOfWeek))
        For i As Integer = 0 To 41
            Dim datDay As Date = datStart.AddDays(i)
            BtnDays(i).Text = CStr(datDay.Day)
            BtnDays(i).Tag = datDay
            ' Days from the neighbouring months are drawn gray but can still be clicked.
            BtnDays(i).ForeColor = If(datDay.Month = mMonth.Month, Color.Black, Color.Gray)
            BtnDays(i).BackColor = If(datDay = mSelected, SystemColors.Highlight, SystemColors.Control)
        Next
    End Sub

    Private Sub BtnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPrevious.Click
        mMonth = mMonth.AddMonths(-1)
        showMonth()
    End Sub

    Private Sub BtnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnNext.Click
        mMonth = mMonth.AddMonths(1)
        showMonth()
    End Sub

    Private Sub BtnDay_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The Tag holds the Date that showMonth stored. Setting DialogResult closes the modal
        ' dialog.
        If mCell IsNot Nothing Then mCell.Value = AppGlobal.Format.ToJP(CDate(CType(sender, Control).Tag))
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
