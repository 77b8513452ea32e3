''' <summary>メニュー画面の基底フォーム。</summary>
Public Class Menu_Basis
    Inherits Form

    Protected Friend WithEvents PnlMenu As Panel
    Protected Friend WithEvents PnlControl As Panel
    Protected ReadOnly Index As Integer

    Public Sub New(ByRef intIndex As Integer)
        Index = intIndex
        PnlMenu = New Panel
        PnlControl = New Panel
        Controls.Add(PnlMenu)
        Controls.Add(PnlControl)
        Text = My.Resources.Title
    End Sub

    Protected Overridable Sub SetMenuButtonEnabledDetails()
    End Sub

    ''' <summary>メニューボタンが開く画面。この版に画面のないボタンは Nothing です。</summary>
    Protected Overridable Function CreateMenuForm(ByVal strButtonName As String) As Form
        Select Case strButtonName
            Case "BtnMenu8"
                Return New 署名簿_検索登録
        End Select
        Return Nothing
    End Function
End Class
