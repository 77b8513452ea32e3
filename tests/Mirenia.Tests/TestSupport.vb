<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テストの共通部品：データベースの行の追加・削除と、表示されたメッセージボックスの記録と自動応答。
''' </summary>
Public Module TestSupport
    ''' <summary>表示されたメッセージボックスの本文。</summary>
    Public ReadOnly Messages As New List(Of String)

    ''' <summary>admin でログインし（AppGlobal が揃います）、開いたメニューを閉じます。</summary>
    Public Sub SignIn()
        Dim frm As New Login
        frm.Show()      ' Mono's PerformClick does nothing on a form that is not shown
        frm.TxtUserID.Text = "admin"
        frm.TxtPassword.Text = "admin"
        frm.BtnLogin.PerformClick()
        For Each menu In Application.OpenForms.OfType(Of Menu).ToArray
            menu.DialogResult = DialogResult.Cancel ' Retry (logout) would clear AppGlobal.User
            menu.Close()
        Next
        frm.Dispose()
    End Sub

    ''' <summary>SQL を実行します（値は @p0, @p1 …）。</summary>
    Public Sub Run(ByVal sql As String, ByVal ParamArray values() As Object)
        If AppGlobal.DB Is Nothing Then AppGlobal.DB = New Database
        AppGlobal.DB.OpenConnection(False)
        Try
            AppGlobal.DB.ExecuteCommandSql(AppGlobal.DB.GetDataCommand()(0), sql, values)
        Finally
            AppGlobal.DB.CloseConnection(False)
        End Try
    End Sub

    ''' <summary>
    ''' action の間に開いたメッセージボックスを、本文を記録してから button で閉じます。
    ''' </summary>
    Public Sub Answering(ByVal button As DialogResult, ByVal action As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray
                    If frm.GetType.Name = "MessageBoxForm" Then
                        ' Mono draws the text itself and keeps it in a private String field.
                        Messages.Add(String.Join(" ", frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                            .Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) f.GetValue(frm))))
                        frm.DialogResult = button
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub
End Module
