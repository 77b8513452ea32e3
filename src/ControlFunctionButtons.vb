''' <summary>
''' 受付画面の下端に並ぶファンクションキー F1～F12 のボタン。表示名と使用可否は画面が SetFunction で設定し、
''' IsCtrlDown の間は Ctrl＋ファンクションキーの表示名と使用可否を示します。押すと FunctionClick（キー番号）を起こします。
''' </summary>
Public Class ControlFunctionButtons
    Inherits Panel

    ''' <summary>
    ''' Raised with the key number 1 to 12, taken from the clicked button's Tag. The number is the
    ''' same whether or not the Ctrl captions are showing, so a handler must read IsCtrlDown to tell
    ''' Fn from Ctrl+Fn.
    ''' </summary>
    Public Event FunctionClick(ByVal intNumber As Integer)

    ''' <summary>
    ''' Index 0 is F1 and index 11 is F12. Texts start as Nothing and flags as False, so every
    ''' button starts disabled and shows only its key name until SetFunction is called.
    ''' </summary>
    Private ReadOnly mButtons(11) As Button
    Private ReadOnly mTexts(11), mCtrlTexts(11) As String
    Private ReadOnly mEnabled(11), mCtrlEnabled(11) As Boolean
    Private mIsCtrlDown As Boolean

    Public Sub New()
        Me.Size = New Size(880, 54)
        ' Each button sits 71 px after the previous one, plus 8 px for each finished group of
        ' four. For example, F5 (i=4) is at 4*71+1*8=292, and F12 (i=11) is at 797+... that is,
        ' 11*71+2*8=797, so it ends at 865 inside the 880 px panel.
        For i As Integer = 0 To 11
            ' ４個ずつ組にして、組の間を少しあけます。
            mButtons(i) = New Button With {.Location = New Point(i * 71 + (i \ 4) * 8, 0), .Size = New Size(68, 54),
                                           .TabStop = False, .Tag = i + 1, .FlatStyle = FlatStyle.Flat}
            ' The key number is read back from Tag, so the lambda does not depend on the loop
            ' variable.
            AddHandler mButtons(i).Click, Sub(sender, e) RaiseEvent FunctionClick(CInt(CType(sender, Control).Tag))
            Me.Controls.Add(mButtons(i))
        Next
        updateButtons()
    End Sub

    Public Property ThemaColor As Color
        Get
            ' Reads only button 0 because the setter always gives all twelve buttons the same
            ' colour.
            Return mButtons(0).BackColor
        End Get
        Set(ByVal value As Color)
            For Each btn As Button In mButtons
                btn.BackColor = value
            Next
        End Set
    End Property

    Public Property ThemaForeColor As Color
        Get
            Return mButtons(0).ForeColor
        End Get
        Set(ByVal value As Color)
            For Each btn As Button In mButtons
                btn.ForeColor = value
            Next
        End Set
    End Property

    ''' <summary>Ctrl キーが押されている（Ctrl＋ファンクションキーの表示にする）</summary>
    Public Property IsCtrlDown As Boolean
        Get
            Return mIsCtrlDown
        End Get
        Set(ByVal value As Boolean)
            mIsCtrlDown = value
            updateButtons()
        End Set
    End Property

    ''' <summary>キー番号 intNumber（1～12）の表示名（"\n" で改行）と使用可否を設定します。</summary>
    Public Sub SetFunction(ByVal intNumber As Integer, ByVal strText As String, ByVal strCtrlText As String, ByVal bolEnabled As Boolean, ByVal bolCtrlEnabled As Boolean)
        ' An intNumber outside 1 to 12 throws IndexOutOfRangeException before anything is stored.
        mTexts(intNumber - 1) = strText
        mCtrlTexts(intNumber - 1) = strCtrlText
        mEnabled(intNumber - 1) = bolEnabled
        mCtrlEnabled(intNumber - 1) = bolCtrlEnabled
        updateButtons()
    End Sub

    Private Sub updateButtons()
        For i As Integer = 0 To 11
            Dim strText As String = If(mIsCtrlDown, mCtrlTexts(i), mTexts(i))
            ' The first line is always "F" and the number. The two characters backslash and n in
            ' the stored text become real line breaks, and a Nothing text leaves only the key
            ' name. For example, "Search\nAgain" on key 1 shows F1, Search and Again on three
            ' lines.
            mButtons(i).Text = "F" & (i + 1) & vbLf & If(strText, "").Replace("\n", vbLf)
            mButtons(i).Enabled = If(mIsCtrlDown, mCtrlEnabled(i), mEnabled(i))
        Next
    End Sub
End Class
