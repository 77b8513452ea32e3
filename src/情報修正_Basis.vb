''' <summary>情報修正画面の基底フォーム。Enter を画面で受けるため KeyPreview を有効にします。</summary>
Public Class 情報修正_Basis
    Inherits FormBasisContents

    Public MstConstituency As Constituency
    Public Mst性別() As CodeItemInteger

    Public Sub New()
        Me.KeyPreview = True
    End Sub
End Class
