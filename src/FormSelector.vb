''' <summary>帳票・一覧画面を開きます。</summary>
Public Class FormSelector
    ''' <summary>署名簿の帳票を選んで印刷します（執行日 datExecuteDay）。</summary>
    Public Shared Sub Show_署名簿帳票(ByVal datExecuteDay As Date, ByVal owner As Form)
        Throw New NotImplementedException
    End Sub
End Class
