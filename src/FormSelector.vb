''' <summary>帳票・一覧画面を開きます。</summary>
Public Class FormSelector
End Class
