<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 情報修正_個人情報一括修正
    Inherits 情報修正_Basis

    Private Sub InitializeComponent()
        Me.LblPolls = New System.Windows.Forms.Label()
        Me.LblItem = New System.Windows.Forms.Label()
        Me.LblValue = New System.Windows.Forms.Label()
        Me.LblCount = New System.Windows.Forms.Label()
        Me.CmbPolls = New Mirenia.ControlBasisCombobox()
        Me.CmbItem = New Mirenia.ControlBasisCombobox()
        Me.TxtValue = New Mirenia.ControlBasisTextbox()
        Me.BtnUpdate = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.LblPolls.Location = New System.Drawing.Point(24, 28)
        Me.LblPolls.Size = New System.Drawing.Size(100, 20)
        Me.LblPolls.Text = "投票区"
        Me.LblItem.Location = New System.Drawing.Point(24, 68)
        Me.LblItem.Size = New System.Drawing.Size(100, 20)
        Me.LblItem.Text = "修正する項目"
        Me.LblValue.Location = New System.Drawing.Point(24, 108)
        Me.LblValue.Size = New System.Drawing.Size(100, 20)
        Me.LblValue.Text = "新しい値"
        Me.LblCount.Location = New System.Drawing.Point(24, 148)
        Me.LblCount.Size = New System.Drawing.Size(330, 20)
        Me.CmbPolls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbPolls.Location = New System.Drawing.Point(134, 24)
        Me.CmbPolls.Size = New System.Drawing.Size(220, 23)
        Me.CmbPolls.TabIndex = 0
        Me.CmbItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbItem.Location = New System.Drawing.Point(134, 64)
        Me.CmbItem.Size = New System.Drawing.Size(220, 23)
        Me.CmbItem.TabIndex = 1
        Me.TxtValue.Location = New System.Drawing.Point(134, 104)
        Me.TxtValue.Size = New System.Drawing.Size(220, 23)
        Me.TxtValue.TabIndex = 2
        Me.BtnUpdate.Location = New System.Drawing.Point(134, 184)
        Me.BtnUpdate.Size = New System.Drawing.Size(105, 32)
        Me.BtnUpdate.TabIndex = 3
        Me.BtnUpdate.Text = "一括修正"
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.Location = New System.Drawing.Point(249, 184)
        Me.BtnClose.Size = New System.Drawing.Size(105, 32)
        Me.BtnClose.TabIndex = 4
        Me.BtnClose.Text = "閉じる"
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(380, 236)
        Me.Controls.Add(Me.LblPolls)
        Me.Controls.Add(Me.LblItem)
        Me.Controls.Add(Me.LblValue)
        Me.Controls.Add(Me.LblCount)
        Me.Controls.Add(Me.CmbPolls)
        Me.Controls.Add(Me.CmbItem)
        Me.Controls.Add(Me.TxtValue)
        Me.Controls.Add(Me.BtnUpdate)
        Me.Controls.Add(Me.BtnClose)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "情報修正_個人情報一括修正"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "個人情報一括修正"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LblPolls As System.Windows.Forms.Label
    Friend WithEvents LblItem As System.Windows.Forms.Label
    Friend WithEvents LblValue As System.Windows.Forms.Label
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents CmbPolls As Mirenia.ControlBasisCombobox
    Friend WithEvents CmbItem As Mirenia.ControlBasisCombobox
    Friend WithEvents TxtValue As Mirenia.ControlBasisTextbox
    Friend WithEvents BtnUpdate As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
