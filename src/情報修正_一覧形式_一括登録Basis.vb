''' <summary>
''' 一覧形式の一括登録画面の基底フォーム。対象者を一覧に出し、「対象」のチェックを外した選挙人は登録しません。
''' </summary>
Public Class 情報修正_一覧形式_一括登録Basis

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub ShowTargets(ByVal dtTargets As DataTable)
        MyBase.ShowTargets(dtTargets)
        Me.TargetDGV.Rows.Clear()
        For Each row As DataRow In dtTargets.Rows
            ' Columns are 対象 (checked by default), 個人番号, 名簿区分, kanji name, kana name and 異動日. The
            ' source DataRow goes in Tag so registration can return it unchanged.
            Dim i As Integer = Me.TargetDGV.Rows.Add(True, row("個人番号"), row("名簿区分"), GetString(row("漢字氏名")), GetString(row("カナ氏名")), GetDateIntJP(row("異動日")))
            Me.TargetDGV.Rows(i).Tag = row
        Next
    End Sub

    Protected Overrides Function GetRegisterTargets() As DataRow()
        ' EndEdit commits a checkbox that is still in edit, so the user's last click is counted by
        ' the filter below.
        Me.TargetDGV.EndEdit()
        Return Me.TargetDGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) CBool(r.Cells(Me.ColTarget.Index).Value)).Select(Function(r) CType(r.Tag, DataRow)).ToArray
    End Function
End Class
