<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 属性管理情報
    Inherits FormBasisContents

    Private Sub InitializeComponent()
        Me.GridVoters = New Mirenia.ControlDataGridView()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        CType(Me.GridVoters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.GridVoters.AllowUserToAddRows = False
        Me.GridVoters.AllowUserToDeleteRows = False
        Me.GridVoters.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridVoters.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GridVoters.Location = New System.Drawing.Point(12, 12)
        Me.GridVoters.ReadOnly = True
        Me.GridVoters.RowHeadersVisible = False
        Me.GridVoters.Size = New System.Drawing.Size(660, 400)
        Me.GridVoters.TabIndex = 0
        Me.BtnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPrint.Location = New System.Drawing.Point(452, 424)
        Me.BtnPrint.Size = New System.Drawing.Size(105, 32)
        Me.BtnPrint.TabIndex = 1
        Me.BtnPrint.Text = "印刷"
        Me.BtnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnClose.Location = New System.Drawing.Point(567, 424)
        Me.BtnClose.Size = New System.Drawing.Size(105, 32)
        Me.BtnClose.TabIndex = 2
        Me.BtnClose.Text = "閉じる"
        Me.CancelButton = Me.BtnClose
        Me.ClientSize = New System.Drawing.Size(684, 468)
        Me.Controls.Add(Me.GridVoters)
        Me.Controls.Add(Me.BtnPrint)
        Me.Controls.Add(Me.BtnClose)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.MinimizeBox = False
        Me.Name = "属性管理情報"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "属性管理一覧"
        CType(Me.GridVoters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents GridVoters As Mirenia.ControlDataGridView
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
