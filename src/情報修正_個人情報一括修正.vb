' 仮置き（placeholder）：個人情報一括修正の画面は issue 7 の担当が書きます。そのファイルで置き換わります。
Public Class 情報修正_個人情報一括修正
    Inherits Form

    Public Sub New(ByVal constituency As Constituency)
    End Sub
End Class
