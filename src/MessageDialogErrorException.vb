''' <summary>画面にエラーとして表示する例外。DatabaseIndex は失敗した接続の番号（なければ Integer.MinValue）です。</summary>
Public Class MessageDialogErrorException
    Inherits Exception

    ''' <summary>
    ''' None of the constructors set DatabaseIndex; a caller assigns it after construction, and
    ''' otherwise it keeps Integer.MinValue.
    ''' </summary>
    Public Property DatabaseIndex As Integer = Integer.MinValue

    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>
''' All five classes derive from MessageDialogErrorException, so one catch of that type catches
''' every one of them.
''' </summary>
Public Class ExceptionCommon
    Inherits MessageDialogErrorException
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class ExceptionDbConnect
    Inherits MessageDialogErrorException
    ''' <summary>
    ''' The database exceptions need an inner exception argument, although Nothing can still be
    ''' passed explicitly.
    ''' </summary>
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class ExceptionDbSelect
    Inherits MessageDialogErrorException
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class

Public Class ExceptionDbUpdate
    Inherits MessageDialogErrorException
    ''' <summary>
    ''' Sql can be set only through the constructor and is Nothing when strSql is left out.
    ''' </summary>
    Public ReadOnly Property Sql As String

    Public Sub New(ByVal message As String, ByVal inner As Exception, Optional ByVal strSql As String = Nothing)
        MyBase.New(message, inner)
        Me.Sql = strSql
    End Sub
End Class
