' 仮置き（placeholder）：属性管理一覧は issue 7 の担当が書きます。そのファイルで置き換わります。
Partial Public Class FormSelector
    Public Shared Sub Show_属性管理情報(ByVal owner As Form, ByVal constituency As Constituency, ByVal sexes() As CodeItemInteger)
        Throw New NotImplementedException
    End Sub
End Class
