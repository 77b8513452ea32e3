''' <summary>上流連携画面の基底フォーム。</summary>
Public Class 上流連携_Basis
    Inherits FormBasisContents
End Class
