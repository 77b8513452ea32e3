' 情報修正_一括登録Basis の画面部品（基準日、対象検索、登録、閉じる、派生画面が使う OmitCheckBox）。
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 情報修正_一括登録Basis
    Inherits 情報修正_Basis

    Private Sub InitializeComponent()
        Me.BaseDateLabel = New System.Windows.Forms.Label()
        Me.BaseDateTextbox = New Mirenia.ControlBasisTextboxDate()
        Me.RuleLabel = New System.Windows.Forms.Label()
        Me.OmitCheckBox = New System.Windows.Forms.CheckBox()
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.RegisterButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.BaseDateLabel.Location = New System.Drawing.Point(20, 24)
        Me.BaseDateLabel.Size = New System.Drawing.Size(90, 20)
        Me.BaseDateLabel.Text = "基準日"
        Me.BaseDateTextbox.Location = New System.Drawing.Point(120, 20)
        Me.BaseDateTextbox.Size = New System.Drawing.Size(130, 23)
        Me.BaseDateTextbox.TabIndex = 0
        Me.RuleLabel.Location = New System.Drawing.Point(20, 58)
        Me.RuleLabel.Size = New System.Drawing.Size(515, 20)
        Me.OmitCheckBox.Location = New System.Drawing.Point(20, 88)
        Me.OmitCheckBox.Size = New System.Drawing.Size(515, 24)
        Me.OmitCheckBox.TabIndex = 1
        Me.OmitCheckBox.Visible = False
        Me.SearchButton.Location = New System.Drawing.Point(20, 124)
        Me.SearchButton.Size = New System.Drawing.Size(110, 32)
        Me.SearchButton.TabIndex = 2
        Me.SearchButton.Text = "対象検索"
        Me.CountLabel.Location = New System.Drawing.Point(145, 131)
        Me.CountLabel.Size = New System.Drawing.Size(200, 20)
        Me.RegisterButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.RegisterButton.Enabled = False
        Me.RegisterButton.Location = New System.Drawing.Point(305, 222)
        Me.RegisterButton.Size = New System.Drawing.Size(110, 32)
        Me.RegisterButton.TabIndex = 3
        Me.RegisterButton.Text = "登録"
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.CloseButton.Location = New System.Drawing.Point(425, 222)
        Me.CloseButton.Size = New System.Drawing.Size(110, 32)
        Me.CloseButton.TabIndex = 4
        Me.CloseButton.Text = "閉じる"
        Me.ClientSize = New System.Drawing.Size(555, 272)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.BaseDateLabel, Me.BaseDateTextbox, Me.RuleLabel, Me.OmitCheckBox,
                                                                 Me.SearchButton, Me.CountLabel, Me.RegisterButton, Me.CloseButton})
        Me.Font = New System.Drawing.Font("IPAGothic", 10.0!)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents BaseDateLabel As System.Windows.Forms.Label
    Friend WithEvents BaseDateTextbox As Mirenia.ControlBasisTextboxDate
    Friend WithEvents RuleLabel As System.Windows.Forms.Label
    Friend WithEvents OmitCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents RegisterButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
