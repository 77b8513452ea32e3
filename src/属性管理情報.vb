''' <summary>
''' 属性管理一覧（個人情報修正画面の「属性管理一覧」から FormSelector.Show_属性管理情報 で開きます）。
''' [選挙人台帳] の選挙人を、選挙人属性・性別（性別マスタの名称）・投票区（Constituency の名称）とともに一覧にし、
''' 「印刷」で印刷プレビューを開いてそこから印刷します。
''' </summary>
Public Class 属性管理情報

    ''' <summary>一覧の内容（印刷にも使います）</summary>
    Friend ReadOnly List As New DataTable

    Public Sub New(ByVal constituency As Constituency, ByVal sexes() As CodeItemInteger)
        InitializeComponent()
        ' The column order here must match the argument order of List.Rows.Add below.
        For Each name As String In {"個人番号", "氏名", "カナ氏名", "性別", "投票区", "選挙人属性"}
            List.Columns.Add(name)
        Next
        Dim voters As DataTable = DB.GetDataTable("SELECT [個人番号],[漢字氏名],[カナ氏名],[性別],[投票区コード],[選挙人属性] FROM [選挙人台帳] ORDER BY [投票区コード],[個人番号];")
        For Each row As DataRow In voters.Rows
            ' If(sexes, {}) allows sexes to be Nothing. A code with no match leaves the 性別 cell as
            ' "".
            Dim sex As CodeItemInteger = If(sexes, {}).FirstOrDefault(Function(s) s.Code = GetInteger(row("性別")))
            List.Rows.Add(GetString(row("個人番号")), GetString(row("漢字氏名")), GetString(row("カナ氏名")),
                          If(sex Is Nothing, "", sex.Text), constituency.GetPollsName(GetString(row("投票区コード"))), GetString(row("選挙人属性")))
        Next
        ' The grid is bound to the same List that BtnPrint_Click hands to ListPrintDocument, so
        ' the printout is built from this same table.
        GridVoters.DataSource = List
    End Sub

    Private Sub BtnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPrint.Click
        ' Using disposes the preview once the modal dialog closes.
        Using preview As New 帳票プレビュー With {.Text = "属性管理一覧", .Document = New ListPrintDocument("属性管理一覧", List)}
            preview.ShowDialog(Me)
        End Using
    End Sub
End Class
