' 上流連携_当日用分割処理のデザイナ部分：InitializeComponent（宣言済みコントロールの配置と一覧の列）。
Partial Public Class 上流連携_当日用分割処理

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.HeaderPanel = New Mirenia.CustomPanel()
        Me.HeaderLabel = New System.Windows.Forms.Label()
        Me.DetailPanel = New Mirenia.CustomPanel()
        Me.ExecuteDatePanel = New System.Windows.Forms.Panel()
        Me.ExecuteDayLabel = New System.Windows.Forms.Label()
        Me.ExecuteDateCombobox = New Mirenia.ControlBasisCombobox()
        Me.ConditionExtractPanel = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.VoteSelectPanel = New System.Windows.Forms.Panel()
        Me.VoteSelectLabel = New System.Windows.Forms.Label()
        Me.AllVoteCheckBox = New System.Windows.Forms.CheckBox()
        Me.SelectAllButton = New Mirenia.ControlBasisButton()
        Me.ReleaseAllButton = New Mirenia.ControlBasisButton()
        Me.VoteSelectDGV = New System.Windows.Forms.DataGridView()
        Me.TableSelectLabel = New System.Windows.Forms.Label()
        Me.TableSelectDGV = New System.Windows.Forms.DataGridView()
        Me.PnlRevision = New System.Windows.Forms.Panel()
        Me.ChkRevision = New System.Windows.Forms.CheckBox()
        Me.TxtRevisionStart = New Mirenia.ControlBasisTextboxDate()
        Me.LblRevision = New System.Windows.Forms.Label()
        Me.TxtRevisionEnd = New Mirenia.ControlBasisTextboxDate()
        Me.ConditionOutputPanel = New System.Windows.Forms.Panel()
        Me.ConditionOutputLabel = New System.Windows.Forms.Label()
        Me.PrmDBDirLabel = New System.Windows.Forms.Label()
        Me.PrmDBDirTextbox = New Mirenia.ControlBasisTextbox()
        Me.PrmDBDirReferButton = New Mirenia.ControlBasisButton()
        Me.PrmDBameLabel = New System.Windows.Forms.Label()
        Me.PrmDBNameTextbox = New Mirenia.ControlBasisTextbox()
        Me.SubDBCheckBox = New System.Windows.Forms.CheckBox()
        Me.SubDBPanel = New System.Windows.Forms.Panel()
        Me.SubDBDirLabel = New System.Windows.Forms.Label()
        Me.SubDBDirTextbox = New Mirenia.ControlBasisTextbox()
        Me.SubDBDirReferButton = New Mirenia.ControlBasisButton()
        Me.SubDBNameLabel = New System.Windows.Forms.Label()
        Me.SubDBNameTextbox = New Mirenia.ControlBasisTextbox()
        Me.OptimizedCheckBox = New System.Windows.Forms.CheckBox()
        Me.ChkForTest = New System.Windows.Forms.CheckBox()
        Me.LblZipPass = New System.Windows.Forms.Label()
        Me.TxtZipPass = New Mirenia.ControlBasisTextbox()
        Me.ProglessPanel = New System.Windows.Forms.Panel()
        Me.ProcessingLabel = New System.Windows.Forms.Label()
        Me.ProcessingPGB = New System.Windows.Forms.ProgressBar()
        Me.OutputDBButton = New Mirenia.ControlBasisButton()
        Me.SpeedOutputDBButton = New Mirenia.ControlBasisButton()
        Me.BtnImport = New Mirenia.ControlBasisButton()
        Me.CloseButton = New Mirenia.ControlBasisButton()
        Me.chSelect = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.col_Num = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_VoteName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_Count = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col_Progress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chSelectTable = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.col_TableName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.HeaderPanel.SuspendLayout()
        Me.DetailPanel.SuspendLayout()
        Me.ExecuteDatePanel.SuspendLayout()
        Me.ConditionExtractPanel.SuspendLayout()
        Me.VoteSelectPanel.SuspendLayout()
        Me.PnlRevision.SuspendLayout()
        Me.ConditionOutputPanel.SuspendLayout()
        Me.SubDBPanel.SuspendLayout()
        Me.ProglessPanel.SuspendLayout()
        CType(Me.VoteSelectDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TableSelectDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.HeaderLabel)
        Me.HeaderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeaderPanel.BackColor = System.Drawing.Color.SteelBlue
        Me.HeaderPanel.BorderWidth = 0
        Me.HeaderPanel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderPanel.Name = "HeaderPanel"
        Me.HeaderPanel.Size = New System.Drawing.Size(1024, 40)
        Me.HeaderPanel.TabIndex = 0
        '
        'HeaderLabel
        '
        Me.HeaderLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeaderLabel.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold)
        Me.HeaderLabel.ForeColor = System.Drawing.Color.White
        Me.HeaderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HeaderLabel.Location = New System.Drawing.Point(0, 0)
        Me.HeaderLabel.Name = "HeaderLabel"
        Me.HeaderLabel.Size = New System.Drawing.Size(1024, 40)
        Me.HeaderLabel.TabIndex = 1
        Me.HeaderLabel.Text = "当日用分割処理"
        '
        'DetailPanel
        '
        Me.DetailPanel.Controls.Add(Me.ExecuteDatePanel)
        Me.DetailPanel.Controls.Add(Me.ConditionExtractPanel)
        Me.DetailPanel.Controls.Add(Me.ConditionOutputPanel)
        Me.DetailPanel.Controls.Add(Me.ProglessPanel)
        Me.DetailPanel.Controls.Add(Me.OutputDBButton)
        Me.DetailPanel.Controls.Add(Me.SpeedOutputDBButton)
        Me.DetailPanel.Controls.Add(Me.BtnImport)
        Me.DetailPanel.Controls.Add(Me.CloseButton)
        Me.DetailPanel.BorderWidth = 0
        Me.DetailPanel.Location = New System.Drawing.Point(0, 40)
        Me.DetailPanel.Name = "DetailPanel"
        Me.DetailPanel.Size = New System.Drawing.Size(1024, 620)
        Me.DetailPanel.TabIndex = 2
        '
        'ExecuteDatePanel
        '
        Me.ExecuteDatePanel.Controls.Add(Me.ExecuteDayLabel)
        Me.ExecuteDatePanel.Controls.Add(Me.ExecuteDateCombobox)
        Me.ExecuteDatePanel.Location = New System.Drawing.Point(10, 10)
        Me.ExecuteDatePanel.Name = "ExecuteDatePanel"
        Me.ExecuteDatePanel.Size = New System.Drawing.Size(400, 36)
        Me.ExecuteDatePanel.TabIndex = 3
        '
        'ExecuteDayLabel
        '
        Me.ExecuteDayLabel.Location = New System.Drawing.Point(0, 8)
        Me.ExecuteDayLabel.Name = "ExecuteDayLabel"
        Me.ExecuteDayLabel.Size = New System.Drawing.Size(70, 20)
        Me.ExecuteDayLabel.TabIndex = 4
        Me.ExecuteDayLabel.Text = "執行日"
        '
        'ExecuteDateCombobox
        '
        Me.ExecuteDateCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ExecuteDateCombobox.FormattingEnabled = True
        Me.ExecuteDateCombobox.FormatString = "yyyy/MM/dd"
        Me.ExecuteDateCombobox.Location = New System.Drawing.Point(75, 5)
        Me.ExecuteDateCombobox.Name = "ExecuteDateCombobox"
        Me.ExecuteDateCombobox.Size = New System.Drawing.Size(200, 24)
        Me.ExecuteDateCombobox.TabIndex = 5
        '
        'ConditionExtractPanel
        '
        Me.ConditionExtractPanel.Controls.Add(Me.Label18)
        Me.ConditionExtractPanel.Controls.Add(Me.VoteSelectPanel)
        Me.ConditionExtractPanel.Controls.Add(Me.TableSelectLabel)
        Me.ConditionExtractPanel.Controls.Add(Me.TableSelectDGV)
        Me.ConditionExtractPanel.Controls.Add(Me.PnlRevision)
        Me.ConditionExtractPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConditionExtractPanel.Location = New System.Drawing.Point(10, 55)
        Me.ConditionExtractPanel.Name = "ConditionExtractPanel"
        Me.ConditionExtractPanel.Size = New System.Drawing.Size(560, 555)
        Me.ConditionExtractPanel.TabIndex = 6
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(5, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(200, 20)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "抽出条件"
        '
        'VoteSelectPanel
        '
        Me.VoteSelectPanel.Controls.Add(Me.VoteSelectLabel)
        Me.VoteSelectPanel.Controls.Add(Me.AllVoteCheckBox)
        Me.VoteSelectPanel.Controls.Add(Me.SelectAllButton)
        Me.VoteSelectPanel.Controls.Add(Me.ReleaseAllButton)
        Me.VoteSelectPanel.Controls.Add(Me.VoteSelectDGV)
        Me.VoteSelectPanel.Location = New System.Drawing.Point(5, 30)
        Me.VoteSelectPanel.Name = "VoteSelectPanel"
        Me.VoteSelectPanel.Size = New System.Drawing.Size(545, 300)
        Me.VoteSelectPanel.TabIndex = 8
        '
        'VoteSelectLabel
        '
        Me.VoteSelectLabel.Location = New System.Drawing.Point(0, 6)
        Me.VoteSelectLabel.Name = "VoteSelectLabel"
        Me.VoteSelectLabel.Size = New System.Drawing.Size(70, 20)
        Me.VoteSelectLabel.TabIndex = 9
        Me.VoteSelectLabel.Text = "投票区"
        '
        'AllVoteCheckBox
        '
        Me.AllVoteCheckBox.Location = New System.Drawing.Point(75, 3)
        Me.AllVoteCheckBox.Name = "AllVoteCheckBox"
        Me.AllVoteCheckBox.Size = New System.Drawing.Size(120, 24)
        Me.AllVoteCheckBox.TabIndex = 10
        Me.AllVoteCheckBox.Text = "全投票区"
        '
        'SelectAllButton
        '
        Me.SelectAllButton.Location = New System.Drawing.Point(315, 0)
        Me.SelectAllButton.Name = "SelectAllButton"
        Me.SelectAllButton.Size = New System.Drawing.Size(110, 28)
        Me.SelectAllButton.TabIndex = 11
        Me.SelectAllButton.Text = "全選択"
        '
        'ReleaseAllButton
        '
        Me.ReleaseAllButton.Location = New System.Drawing.Point(430, 0)
        Me.ReleaseAllButton.Name = "ReleaseAllButton"
        Me.ReleaseAllButton.Size = New System.Drawing.Size(110, 28)
        Me.ReleaseAllButton.TabIndex = 12
        Me.ReleaseAllButton.Text = "全解除"
        '
        'VoteSelectDGV
        '
        Me.VoteSelectDGV.AllowUserToAddRows = False
        Me.VoteSelectDGV.AllowUserToDeleteRows = False
        Me.VoteSelectDGV.RowHeadersVisible = False
        Me.VoteSelectDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chSelect, Me.col_Num, Me.col_VoteName, Me.col_Count, Me.col_Progress})
        Me.VoteSelectDGV.Location = New System.Drawing.Point(0, 32)
        Me.VoteSelectDGV.Name = "VoteSelectDGV"
        Me.VoteSelectDGV.Size = New System.Drawing.Size(540, 265)
        Me.VoteSelectDGV.TabIndex = 13
        '
        'TableSelectLabel
        '
        Me.TableSelectLabel.Location = New System.Drawing.Point(5, 340)
        Me.TableSelectLabel.Name = "TableSelectLabel"
        Me.TableSelectLabel.Size = New System.Drawing.Size(200, 20)
        Me.TableSelectLabel.TabIndex = 14
        Me.TableSelectLabel.Text = "出力テーブル"
        '
        'TableSelectDGV
        '
        Me.TableSelectDGV.AllowUserToAddRows = False
        Me.TableSelectDGV.AllowUserToDeleteRows = False
        Me.TableSelectDGV.RowHeadersVisible = False
        Me.TableSelectDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chSelectTable, Me.col_TableName})
        Me.TableSelectDGV.Location = New System.Drawing.Point(5, 362)
        Me.TableSelectDGV.Name = "TableSelectDGV"
        Me.TableSelectDGV.Size = New System.Drawing.Size(300, 185)
        Me.TableSelectDGV.TabIndex = 15
        '
        'PnlRevision
        '
        Me.PnlRevision.Controls.Add(Me.ChkRevision)
        Me.PnlRevision.Controls.Add(Me.TxtRevisionStart)
        Me.PnlRevision.Controls.Add(Me.LblRevision)
        Me.PnlRevision.Controls.Add(Me.TxtRevisionEnd)
        Me.PnlRevision.Location = New System.Drawing.Point(315, 362)
        Me.PnlRevision.Name = "PnlRevision"
        Me.PnlRevision.Size = New System.Drawing.Size(235, 70)
        Me.PnlRevision.TabIndex = 16
        '
        'ChkRevision
        '
        Me.ChkRevision.Location = New System.Drawing.Point(0, 0)
        Me.ChkRevision.Name = "ChkRevision"
        Me.ChkRevision.Size = New System.Drawing.Size(200, 24)
        Me.ChkRevision.TabIndex = 17
        Me.ChkRevision.Text = "期間指定"
        '
        'TxtRevisionStart
        '
        Me.TxtRevisionStart.Location = New System.Drawing.Point(0, 30)
        Me.TxtRevisionStart.Name = "TxtRevisionStart"
        Me.TxtRevisionStart.Size = New System.Drawing.Size(100, 23)
        Me.TxtRevisionStart.TabIndex = 18
        '
        'LblRevision
        '
        Me.LblRevision.Location = New System.Drawing.Point(105, 33)
        Me.LblRevision.Name = "LblRevision"
        Me.LblRevision.Size = New System.Drawing.Size(20, 20)
        Me.LblRevision.TabIndex = 19
        Me.LblRevision.Text = "～"
        '
        'TxtRevisionEnd
        '
        Me.TxtRevisionEnd.Location = New System.Drawing.Point(130, 30)
        Me.TxtRevisionEnd.Name = "TxtRevisionEnd"
        Me.TxtRevisionEnd.Size = New System.Drawing.Size(100, 23)
        Me.TxtRevisionEnd.TabIndex = 20
        '
        'ConditionOutputPanel
        '
        Me.ConditionOutputPanel.Controls.Add(Me.ConditionOutputLabel)
        Me.ConditionOutputPanel.Controls.Add(Me.PrmDBDirLabel)
        Me.ConditionOutputPanel.Controls.Add(Me.PrmDBDirTextbox)
        Me.ConditionOutputPanel.Controls.Add(Me.PrmDBDirReferButton)
        Me.ConditionOutputPanel.Controls.Add(Me.PrmDBameLabel)
        Me.ConditionOutputPanel.Controls.Add(Me.PrmDBNameTextbox)
        Me.ConditionOutputPanel.Controls.Add(Me.SubDBCheckBox)
        Me.ConditionOutputPanel.Controls.Add(Me.SubDBPanel)
        Me.ConditionOutputPanel.Controls.Add(Me.OptimizedCheckBox)
        Me.ConditionOutputPanel.Controls.Add(Me.ChkForTest)
        Me.ConditionOutputPanel.Controls.Add(Me.LblZipPass)
        Me.ConditionOutputPanel.Controls.Add(Me.TxtZipPass)
        Me.ConditionOutputPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConditionOutputPanel.Location = New System.Drawing.Point(580, 55)
        Me.ConditionOutputPanel.Name = "ConditionOutputPanel"
        Me.ConditionOutputPanel.Size = New System.Drawing.Size(430, 380)
        Me.ConditionOutputPanel.TabIndex = 21
        '
        'ConditionOutputLabel
        '
        Me.ConditionOutputLabel.Location = New System.Drawing.Point(5, 5)
        Me.ConditionOutputLabel.Name = "ConditionOutputLabel"
        Me.ConditionOutputLabel.Size = New System.Drawing.Size(200, 20)
        Me.ConditionOutputLabel.TabIndex = 22
        Me.ConditionOutputLabel.Text = "出力条件"
        '
        'PrmDBDirLabel
        '
        Me.PrmDBDirLabel.Location = New System.Drawing.Point(10, 35)
        Me.PrmDBDirLabel.Name = "PrmDBDirLabel"
        Me.PrmDBDirLabel.Size = New System.Drawing.Size(200, 20)
        Me.PrmDBDirLabel.TabIndex = 23
        Me.PrmDBDirLabel.Text = "出力先フォルダ"
        '
        'PrmDBDirTextbox
        '
        Me.PrmDBDirTextbox.Location = New System.Drawing.Point(10, 55)
        Me.PrmDBDirTextbox.Name = "PrmDBDirTextbox"
        Me.PrmDBDirTextbox.Size = New System.Drawing.Size(330, 23)
        Me.PrmDBDirTextbox.TabIndex = 24
        '
        'PrmDBDirReferButton
        '
        Me.PrmDBDirReferButton.Location = New System.Drawing.Point(345, 53)
        Me.PrmDBDirReferButton.Name = "PrmDBDirReferButton"
        Me.PrmDBDirReferButton.Size = New System.Drawing.Size(70, 27)
        Me.PrmDBDirReferButton.TabIndex = 25
        Me.PrmDBDirReferButton.Text = "参照"
        '
        'PrmDBameLabel
        '
        Me.PrmDBameLabel.Location = New System.Drawing.Point(10, 85)
        Me.PrmDBameLabel.Name = "PrmDBameLabel"
        Me.PrmDBameLabel.Size = New System.Drawing.Size(200, 20)
        Me.PrmDBameLabel.TabIndex = 26
        Me.PrmDBameLabel.Text = "ファイル名"
        '
        'PrmDBNameTextbox
        '
        Me.PrmDBNameTextbox.Location = New System.Drawing.Point(10, 105)
        Me.PrmDBNameTextbox.Name = "PrmDBNameTextbox"
        Me.PrmDBNameTextbox.Size = New System.Drawing.Size(330, 23)
        Me.PrmDBNameTextbox.TabIndex = 27
        '
        'SubDBCheckBox
        '
        Me.SubDBCheckBox.Location = New System.Drawing.Point(10, 140)
        Me.SubDBCheckBox.Name = "SubDBCheckBox"
        Me.SubDBCheckBox.Size = New System.Drawing.Size(200, 24)
        Me.SubDBCheckBox.TabIndex = 28
        Me.SubDBCheckBox.Text = "副DB"
        '
        'SubDBPanel
        '
        Me.SubDBPanel.Controls.Add(Me.SubDBDirLabel)
        Me.SubDBPanel.Controls.Add(Me.SubDBDirTextbox)
        Me.SubDBPanel.Controls.Add(Me.SubDBDirReferButton)
        Me.SubDBPanel.Controls.Add(Me.SubDBNameLabel)
        Me.SubDBPanel.Controls.Add(Me.SubDBNameTextbox)
        Me.SubDBPanel.Location = New System.Drawing.Point(10, 165)
        Me.SubDBPanel.Name = "SubDBPanel"
        Me.SubDBPanel.Size = New System.Drawing.Size(410, 100)
        Me.SubDBPanel.TabIndex = 29
        '
        'SubDBDirLabel
        '
        Me.SubDBDirLabel.Location = New System.Drawing.Point(0, 0)
        Me.SubDBDirLabel.Name = "SubDBDirLabel"
        Me.SubDBDirLabel.Size = New System.Drawing.Size(200, 20)
        Me.SubDBDirLabel.TabIndex = 30
        Me.SubDBDirLabel.Text = "副DBフォルダ"
        '
        'SubDBDirTextbox
        '
        Me.SubDBDirTextbox.Location = New System.Drawing.Point(0, 20)
        Me.SubDBDirTextbox.Name = "SubDBDirTextbox"
        Me.SubDBDirTextbox.Size = New System.Drawing.Size(330, 23)
        Me.SubDBDirTextbox.TabIndex = 31
        '
        'SubDBDirReferButton
        '
        Me.SubDBDirReferButton.Location = New System.Drawing.Point(335, 18)
        Me.SubDBDirReferButton.Name = "SubDBDirReferButton"
        Me.SubDBDirReferButton.Size = New System.Drawing.Size(70, 27)
        Me.SubDBDirReferButton.TabIndex = 32
        Me.SubDBDirReferButton.Text = "参照"
        '
        'SubDBNameLabel
        '
        Me.SubDBNameLabel.Location = New System.Drawing.Point(0, 50)
        Me.SubDBNameLabel.Name = "SubDBNameLabel"
        Me.SubDBNameLabel.Size = New System.Drawing.Size(200, 20)
        Me.SubDBNameLabel.TabIndex = 33
        Me.SubDBNameLabel.Text = "副DBファイル名"
        '
        'SubDBNameTextbox
        '
        Me.SubDBNameTextbox.Location = New System.Drawing.Point(0, 70)
        Me.SubDBNameTextbox.Name = "SubDBNameTextbox"
        Me.SubDBNameTextbox.Size = New System.Drawing.Size(330, 23)
        Me.SubDBNameTextbox.TabIndex = 34
        '
        'OptimizedCheckBox
        '
        Me.OptimizedCheckBox.Location = New System.Drawing.Point(10, 280)
        Me.OptimizedCheckBox.Name = "OptimizedCheckBox"
        Me.OptimizedCheckBox.Size = New System.Drawing.Size(130, 24)
        Me.OptimizedCheckBox.TabIndex = 35
        Me.OptimizedCheckBox.Text = "最適化"
        '
        'ChkForTest
        '
        Me.ChkForTest.Location = New System.Drawing.Point(150, 280)
        Me.ChkForTest.Name = "ChkForTest"
        Me.ChkForTest.Size = New System.Drawing.Size(130, 24)
        Me.ChkForTest.TabIndex = 36
        Me.ChkForTest.Text = "テスト用"
        '
        'LblZipPass
        '
        Me.LblZipPass.Location = New System.Drawing.Point(10, 318)
        Me.LblZipPass.Name = "LblZipPass"
        Me.LblZipPass.Size = New System.Drawing.Size(110, 20)
        Me.LblZipPass.TabIndex = 37
        Me.LblZipPass.Text = "圧縮パスワード"
        '
        'TxtZipPass
        '
        Me.TxtZipPass.Location = New System.Drawing.Point(125, 315)
        Me.TxtZipPass.Name = "TxtZipPass"
        Me.TxtZipPass.Size = New System.Drawing.Size(200, 23)
        Me.TxtZipPass.TabIndex = 38
        '
        'ProglessPanel
        '
        Me.ProglessPanel.Controls.Add(Me.ProcessingLabel)
        Me.ProglessPanel.Controls.Add(Me.ProcessingPGB)
        Me.ProglessPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ProglessPanel.Visible = False
        Me.ProglessPanel.Location = New System.Drawing.Point(580, 445)
        Me.ProglessPanel.Name = "ProglessPanel"
        Me.ProglessPanel.Size = New System.Drawing.Size(430, 80)
        Me.ProglessPanel.TabIndex = 39
        '
        'ProcessingLabel
        '
        Me.ProcessingLabel.Location = New System.Drawing.Point(10, 10)
        Me.ProcessingLabel.Name = "ProcessingLabel"
        Me.ProcessingLabel.Size = New System.Drawing.Size(400, 20)
        Me.ProcessingLabel.TabIndex = 40
        '
        'ProcessingPGB
        '
        Me.ProcessingPGB.Location = New System.Drawing.Point(10, 40)
        Me.ProcessingPGB.Name = "ProcessingPGB"
        Me.ProcessingPGB.Size = New System.Drawing.Size(405, 25)
        Me.ProcessingPGB.TabIndex = 41
        '
        'OutputDBButton
        '
        Me.OutputDBButton.Location = New System.Drawing.Point(580, 560)
        Me.OutputDBButton.Name = "OutputDBButton"
        Me.OutputDBButton.Size = New System.Drawing.Size(100, 45)
        Me.OutputDBButton.TabIndex = 42
        Me.OutputDBButton.Text = "出力"
        '
        'SpeedOutputDBButton
        '
        Me.SpeedOutputDBButton.Location = New System.Drawing.Point(688, 560)
        Me.SpeedOutputDBButton.Name = "SpeedOutputDBButton"
        Me.SpeedOutputDBButton.Size = New System.Drawing.Size(100, 45)
        Me.SpeedOutputDBButton.TabIndex = 43
        Me.SpeedOutputDBButton.Text = "高速出力"
        '
        'BtnImport
        '
        Me.BtnImport.Location = New System.Drawing.Point(796, 560)
        Me.BtnImport.Name = "BtnImport"
        Me.BtnImport.Size = New System.Drawing.Size(100, 45)
        Me.BtnImport.TabIndex = 44
        Me.BtnImport.Text = "取込"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(910, 560)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(100, 45)
        Me.CloseButton.TabIndex = 45
        Me.CloseButton.Text = "閉じる"
        '
        'chSelect
        '
        Me.chSelect.HeaderText = ""
        Me.chSelect.Name = "chSelect"
        Me.chSelect.Width = 40
        '
        'col_Num
        '
        Me.col_Num.HeaderText = "番号"
        Me.col_Num.Name = "col_Num"
        Me.col_Num.ReadOnly = True
        Me.col_Num.Width = 70
        '
        'col_VoteName
        '
        Me.col_VoteName.HeaderText = "投票区名"
        Me.col_VoteName.Name = "col_VoteName"
        Me.col_VoteName.ReadOnly = True
        Me.col_VoteName.Width = 200
        '
        'col_Count
        '
        Me.col_Count.HeaderText = "人数"
        Me.col_Count.Name = "col_Count"
        Me.col_Count.ReadOnly = True
        Me.col_Count.Width = 90
        '
        'col_Progress
        '
        Me.col_Progress.HeaderText = "進捗"
        Me.col_Progress.Name = "col_Progress"
        Me.col_Progress.ReadOnly = True
        Me.col_Progress.Width = 115
        '
        'chSelectTable
        '
        Me.chSelectTable.HeaderText = ""
        Me.chSelectTable.Name = "chSelectTable"
        Me.chSelectTable.Width = 40
        '
        'col_TableName
        '
        Me.col_TableName.HeaderText = "テーブル名"
        Me.col_TableName.Name = "col_TableName"
        Me.col_TableName.ReadOnly = True
        Me.col_TableName.Width = 235
        '
        '上流連携_当日用分割処理
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1024, 660)
        Me.Controls.Add(Me.DetailPanel)
        Me.Controls.Add(Me.HeaderPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "上流連携_当日用分割処理"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "当日用分割処理"
        CType(Me.VoteSelectDGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TableSelectDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeaderPanel.ResumeLayout(False)
        Me.DetailPanel.ResumeLayout(False)
        Me.ExecuteDatePanel.ResumeLayout(False)
        Me.ConditionExtractPanel.ResumeLayout(False)
        Me.VoteSelectPanel.ResumeLayout(False)
        Me.PnlRevision.ResumeLayout(False)
        Me.ConditionOutputPanel.ResumeLayout(False)
        Me.SubDBPanel.ResumeLayout(False)
        Me.ProglessPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
