''' <summary>
''' メニュー画面の基底フォーム。トグル（BtnMenuK）は自分のパネル（PnlMenuK、なければ PnlMenuK0）を横に表示し、
''' ボタンは MenuForms にある画面を開きます。PnlControl のログアウトボタンはセッションを終えてログイン画面に戻ります。
''' </summary>
Public Class Menu_Basis
    Inherits Form

    Protected Friend WithEvents PnlMenu As Panel
    Protected Friend WithEvents PnlControl As Panel
    Protected Friend WithEvents BtnLogout As Button
    ''' <summary>
    ''' Index is taken once from the constructor argument; the ByRef parameter is only read.
    ''' </summary>
    Protected ReadOnly Index As Integer

    ''' <summary>メニューボタンが開く画面。ここにないボタンは画面を開きません。</summary>
    Private Shared ReadOnly MenuForms As New Dictionary(Of String, Func(Of Form)) From {
        {"BtnMenu8", Function() New 署名簿_検索登録},
        {"BtnMenu601", Function() New 情報修正_個人情報修正},
        {"BtnMenu603", Function() New 情報修正_４ヶ月抹消一括},
        {"BtnMenu623", Function() New 上流連携_当日用分割処理}}

    Public Sub New(ByRef intIndex As Integer)
        Index = intIndex
        ' PnlMenu gets a fixed location, while PnlControl gets only a size here.
        PnlMenu = New Panel With {.Location = New Point(11, 103), .BackColor = Color.Transparent}
        PnlControl = New Panel With {.Size = New Size(250, 50), .BackColor = Color.Transparent}
        BtnLogout = New Button With {.Text = "ログアウト", .Size = New Size(120, 40), .Location = New Point(0, 5), .BackColor = SystemColors.Control}
        PnlControl.Controls.Add(BtnLogout)
        Controls.Add(PnlMenu)
        Controls.Add(PnlControl)
        Text = My.Resources.Title
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' menuControls walks every nested control, so buttons and toggles inside the submenu
        ' panels are wired as well; all of them are enabled first so that
        ' SetMenuButtonEnabledDetails can then disable some before the base Load runs.
        For Each ctl As Control In menuControls(Me)
            ctl.Enabled = True
            If TypeOf ctl Is ControlToggleMenu Then AddHandler CType(ctl, ControlToggleMenu).CheckedChanged, AddressOf Toggle_CheckedChanged
            If MenuForms.ContainsKey(ctl.Name) Then AddHandler ctl.Click, AddressOf MenuButton_Click
        Next
        SetMenuButtonEnabledDetails()
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Empty hook: derived menus override it to decide per button what stays enabled, after OnLoad
    ''' has enabled them all.
    ''' </summary>
    Protected Overridable Sub SetMenuButtonEnabledDetails()
    End Sub

    ''' <summary>トグルが押されると兄弟のトグルを戻し、自分のパネルを横に出します。戻るとパネルを隠し、その中のトグルも戻します。</summary>
    Private Sub Toggle_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim toggle As ControlToggleMenu = CType(sender, ControlToggleMenu)
        ' The panel name replaces the first three characters of the toggle name with "Pnl", e.g.
        ' BtnMenuK becomes PnlMenuK, with PnlMenuK0 as the fallback; the search covers all nested
        ' controls.
        Dim panel As Control = Controls.Find("Pnl" & toggle.Name.Substring(3), True).FirstOrDefault
        If panel Is Nothing Then panel = Controls.Find("Pnl" & toggle.Name.Substring(3) & "0", True).FirstOrDefault
        If toggle.Checked Then
            ' Unchecking the other toggles under the same parent keeps at most one of them checked
            ' at each level.
            For Each sibling As ControlToggleMenu In toggle.Parent.Controls.OfType(Of ControlToggleMenu)()
                If sibling IsNot toggle Then sibling.Checked = False
            Next
            ' The toggle's location is relative to its parent, so it is converted through screen
            ' coordinates into this form's client coordinates.
            Dim origin As Point = PointToClient(toggle.Parent.PointToScreen(toggle.Location))
            ' Example: origin (20, 300), toggle width 150, panel height 200, client height 450
            ' gives x = 180 and y = min(300, 250) = 250; Math.Max keeps the top at 0 when the
            ' panel is taller than the form.
            panel.Location = New Point(origin.X + toggle.Width + 10, Math.Max(0, Math.Min(origin.Y, ClientSize.Height - panel.Height)))
            panel.Visible = True
            panel.BringToFront()
        Else
            ' Closing a panel also unchecks the toggles inside it.
            For Each child As ControlToggleMenu In panel.Controls.OfType(Of ControlToggleMenu)()
                child.Checked = False
            Next
            panel.Visible = False
        End If
    End Sub

    Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Each click calls the factory again and opens a new instance; Show(Me) makes the menu the
        ' owner, so the opened form stays above the menu and closes with it.
        MenuForms(CType(sender, Control).Name)().Show(Me)
    End Sub

    Private Sub BtnLogout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnLogout.Click
        ' Retry is the value Login's FormClosed handler checks to tell a logout from a plain
        ' close.
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub

    ''' <summary>
    ''' The recursion yields menu controls depth-first, parent before children, and also looks
    ''' inside panels and inside other menu controls.
    ''' </summary>
    Private Shared Iterator Function menuControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each ctl As Control In parent.Controls
            If TypeOf ctl Is ControlButtonMenu OrElse TypeOf ctl Is ControlToggleMenu Then Yield ctl
            For Each child As Control In menuControls(ctl)
                Yield child
            Next
        Next
    End Function
End Class
