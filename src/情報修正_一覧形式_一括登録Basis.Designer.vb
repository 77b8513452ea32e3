' 情報修正_一覧形式_一括登録Basis の画面部品（対象者の一覧）。
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 情報修正_一覧形式_一括登録Basis
    Inherits 情報修正_一括登録Basis

    Private Sub InitializeComponent()
        Me.TargetDGV = New Mirenia.ControlDataGridView()
        Me.ColTarget = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Col個人番号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col名簿区分 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col漢字氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colカナ氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col異動日 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.TargetDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.ColTarget.HeaderText = "対象"
        Me.ColTarget.Width = 50
        Me.Col個人番号.HeaderText = "個人番号"
        Me.Col個人番号.ReadOnly = True
        Me.Col個人番号.Width = 120
        Me.Col名簿区分.HeaderText = "名簿区分"
        Me.Col名簿区分.ReadOnly = True
        Me.Col名簿区分.Width = 80
        Me.Col漢字氏名.HeaderText = "氏名"
        Me.Col漢字氏名.ReadOnly = True
        Me.Col漢字氏名.Width = 220
        Me.Colカナ氏名.HeaderText = "カナ氏名"
        Me.Colカナ氏名.ReadOnly = True
        Me.Colカナ氏名.Width = 220
        Me.Col異動日.HeaderText = "異動日"
        Me.Col異動日.ReadOnly = True
        Me.Col異動日.Width = 110
        Me.TargetDGV.AllowUserToAddRows = False
        Me.TargetDGV.AllowUserToDeleteRows = False
        Me.TargetDGV.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.TargetDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColTarget, Me.Col個人番号, Me.Col名簿区分, Me.Col漢字氏名, Me.Colカナ氏名, Me.Col異動日})
        Me.TargetDGV.Location = New System.Drawing.Point(20, 170)
        Me.TargetDGV.RowHeadersVisible = False
        Me.TargetDGV.Size = New System.Drawing.Size(964, 490)
        Me.TargetDGV.TabIndex = 5
        Me.RegisterButton.Location = New System.Drawing.Point(754, 676)
        Me.CloseButton.Location = New System.Drawing.Point(874, 676)
        Me.ClientSize = New System.Drawing.Size(1004, 728)
        Me.Controls.Add(Me.TargetDGV)
        CType(Me.TargetDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents TargetDGV As Mirenia.ControlDataGridView
    Friend WithEvents ColTarget As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col個人番号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col名簿区分 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col漢字氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colカナ氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col異動日 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
