<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LblUserID = New System.Windows.Forms.Label()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.TxtUserID = New Mirenia.ControlBasisTextbox()
        Me.TxtPassword = New Mirenia.ControlBasisTextbox()
        Me.BtnLogin = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.LblUserID.Location = New System.Drawing.Point(30, 34)
        Me.LblUserID.Size = New System.Drawing.Size(90, 20)
        Me.LblUserID.Text = "ID"
        Me.LblPassword.Location = New System.Drawing.Point(30, 74)
        Me.LblPassword.Size = New System.Drawing.Size(90, 20)
        Me.LblPassword.Text = "パスワード"
        Me.TxtUserID.Location = New System.Drawing.Point(130, 30)
        Me.TxtUserID.Size = New System.Drawing.Size(200, 23)
        Me.TxtUserID.TabIndex = 0
        Me.TxtUserID.UseKeyFocusEnter = True
        Me.TxtPassword.Location = New System.Drawing.Point(130, 70)
        Me.TxtPassword.Size = New System.Drawing.Size(200, 23)
        Me.TxtPassword.TabIndex = 1
        Me.TxtPassword.UseSystemPasswordChar = True
        Me.BtnLogin.Location = New System.Drawing.Point(130, 115)
        Me.BtnLogin.Size = New System.Drawing.Size(95, 32)
        Me.BtnLogin.TabIndex = 2
        Me.BtnLogin.Text = "ログイン"
        Me.BtnClose.Location = New System.Drawing.Point(235, 115)
        Me.BtnClose.Size = New System.Drawing.Size(95, 32)
        Me.BtnClose.TabIndex = 3
        Me.BtnClose.Text = "閉じる"
        Me.AcceptButton = Me.BtnLogin
        Me.ClientSize = New System.Drawing.Size(370, 170)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LblUserID, Me.LblPassword, Me.TxtUserID, Me.TxtPassword, Me.BtnLogin, Me.BtnClose})
        Me.Font = New System.Drawing.Font("IPAGothic", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ログイン"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LblUserID As System.Windows.Forms.Label
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents TxtUserID As Mirenia.ControlBasisTextbox
    Friend WithEvents TxtPassword As Mirenia.ControlBasisTextbox
    Friend WithEvents BtnLogin As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
