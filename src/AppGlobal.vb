''' <summary>
''' アプリケーション全体で共有するオブジェクト。ログイン時に設定されます。
''' プロジェクトの Import により、各画面から DB, User, System, Terminal, Format, Msg, Election で参照できます。
''' </summary>
Public Class AppGlobal
    ''' <summary>数値・日付の変換に失敗したことを表す値</summary>
    Public Const intMisMatch As Integer = Integer.MinValue

    Public Shared DB As Database
    Public Shared User As UserAccount
    Public Shared System As SystemSetting
    Public Shared Terminal As TerminalSetting
    Public Shared Format As FormatConverter
    Public Shared Msg As MessageDialog
    Public Shared Election As ElectionInformation
End Class
