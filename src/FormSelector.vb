''' <summary>帳票・一覧画面を開きます。</summary>
Public Class FormSelector

    ''' <summary>属性管理一覧を開きます（個人情報修正画面の「属性管理一覧」）。</summary>
    Public Shared Sub Show_属性管理情報(ByVal owner As Form, ByVal constituency As Constituency, ByVal sexes() As CodeItemInteger)
        ' Using disposes the dialog after ShowDialog returns, so each call opens a fresh form.
        Using frm As New 属性管理情報(constituency, sexes)
            frm.ShowDialog(owner)
        End Using
    End Sub

    ''' <summary>その執行日の署名簿帳票を印刷プレビューで開きます（署名簿画面の F11）。</summary>
    Public Shared Sub Show_署名簿帳票(ByVal datExecuteDay As Date, ByVal owner As Form)
        ' ShowDialog blocks until the preview is closed, and the form is then disposed.
        Using frm As New 署名簿帳票(datExecuteDay)
            frm.ShowDialog(owner)
        End Using
    End Sub
End Class
