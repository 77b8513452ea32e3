''' <summary>コンボボックスなどの項目（表示名と数値コード）。</summary>
Public Class CodeItemInteger
    Public Property Text As String
    Public Property Code As Integer

    ''' <summary>
    ''' This constructor leaves Text as Nothing and Code as 0.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal strText As String, ByVal intCode As Integer)
        Text = strText
        Code = intCode
    End Sub

    ''' <summary>
    ''' A ComboBox or ListBox with no DisplayMember shows this text, while Code carries the value.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class

''' <summary>コンボボックスなどの項目（表示名と文字列コード）。</summary>
Public Class CodeItemString
    Public Property Text As String
    Public Property Code As String

    Public Sub New(ByVal strText As String, ByVal strCode As String)
        Text = strText
        Code = strCode
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
