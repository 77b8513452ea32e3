Partial Class 情報修正_個人情報修正
    Inherits 情報修正_Basis

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(情報修正_個人情報修正))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.NumberPanel = New Mirenia.CustomPanel()
        Me.TxtPollsCode = New Mirenia.ControlBasisTextboxCodeOnly()
        Me.SexCodeTextbox = New Mirenia.ControlBasisTextboxNumberOnly()
        Me.ListBookLabel = New System.Windows.Forms.Label()
        Me.ExeDateIDIcoLabel = New System.Windows.Forms.Label()
        Me.SexCodeIcoLabel = New System.Windows.Forms.Label()
        Me.ListLineIcoLabel = New System.Windows.Forms.Label()
        Me.ListPageIcoLabel = New System.Windows.Forms.Label()
        Me.VoteCodeIcoLabel = New System.Windows.Forms.Label()
        Me.ListBookIcoLabel = New System.Windows.Forms.Label()
        Me.LblIcoBookNum = New System.Windows.Forms.Label()
        Me.VoteCodeLabel = New System.Windows.Forms.Label()
        Me.SexCodeLabel = New System.Windows.Forms.Label()
        Me.ExeDateIDTextbox = New Mirenia.ControlBasisTextboxNumberOnly()
        Me.ExeDateIDLabel = New System.Windows.Forms.Label()
        Me.ListLineTextbox = New Mirenia.ControlBasisTextboxNumberOnly()
        Me.ListPageTextbox = New Mirenia.ControlBasisTextboxNumberOnly()
        Me.ListBookTextbox = New Mirenia.ControlBasisTextboxNumberOnly()
        Me.ListLineLabel = New System.Windows.Forms.Label()
        Me.ListPageLabel = New System.Windows.Forms.Label()
        Me.LblIcoPollsCode = New System.Windows.Forms.Label()
        Me.PersonPanel = New Mirenia.CustomPanel()
        Me.BirthdayTextBox = New Mirenia.ControlBasisTextboxDate()
        Me.Birthdaylabel = New System.Windows.Forms.Label()
        Me.NameKanaTextbox = New Mirenia.ControlBasisTextbox()
        Me.ReCollationButton = New Mirenia.ControlBasisButton()
        Me.NameKanaLabel = New System.Windows.Forms.Label()
        Me.CollationButton = New Mirenia.ControlBasisButton()
        Me.PrimPanel = New Mirenia.CustomPanel()
        Me.ExecuteDayCombo = New Mirenia.ControlBasisCombobox()
        Me.ExecuteDateTextbox = New Mirenia.ControlBasisTextboxDate()
        Me.ExecuteDateLabel = New System.Windows.Forms.Label()
        Me.NameListDivideLabel = New System.Windows.Forms.Label()
        Me.NameListDivideCombobox = New Mirenia.ControlBasisCombobox()
        Me.PersonNoLabel = New System.Windows.Forms.Label()
        Me.PersonNoTextbox = New Mirenia.ControlBasisTextboxNumberOnly()
        Me.PersonInfoPanel = New Mirenia.CustomPanel()
        Me.PersonInfoDGV = New System.Windows.Forms.DataGridView()
        Me.colItemname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colNoeValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colElection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ConditionClearButton = New Mirenia.ControlBasisButton()
        Me.ChangeInfoPanel = New Mirenia.CustomPanel()
        Me.ChangePersonDGV = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChangeInfoDGV = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.種別CD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.異動事由CD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.表示優先順位 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.異動処理日 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UpdateButton = New Mirenia.ControlBasisButton()
        Me.CloseButton = New Mirenia.ControlBasisButton()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.EditButton = New Mirenia.ControlBasisButton()
        Me.ChkHouseHolder = New System.Windows.Forms.CheckBox()
        Me.AttributeButton = New Mirenia.ControlBasisButton()
        Me.NumberPanel.SuspendLayout()
        Me.PersonPanel.SuspendLayout()
        Me.PrimPanel.SuspendLayout()
        Me.PersonInfoPanel.SuspendLayout()
        CType(Me.PersonInfoDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ChangeInfoPanel.SuspendLayout()
        CType(Me.ChangePersonDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChangeInfoDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NumberPanel
        '
        Me.NumberPanel.BorderColor = System.Drawing.Color.Black
        Me.NumberPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumberPanel.BorderWidth = 1
        Me.NumberPanel.Controls.Add(Me.TxtPollsCode)
        Me.NumberPanel.Controls.Add(Me.SexCodeTextbox)
        Me.NumberPanel.Controls.Add(Me.ListBookLabel)
        Me.NumberPanel.Controls.Add(Me.ExeDateIDIcoLabel)
        Me.NumberPanel.Controls.Add(Me.SexCodeIcoLabel)
        Me.NumberPanel.Controls.Add(Me.ListLineIcoLabel)
        Me.NumberPanel.Controls.Add(Me.ListPageIcoLabel)
        Me.NumberPanel.Controls.Add(Me.VoteCodeIcoLabel)
        Me.NumberPanel.Controls.Add(Me.ListBookIcoLabel)
        Me.NumberPanel.Controls.Add(Me.LblIcoBookNum)
        Me.NumberPanel.Controls.Add(Me.VoteCodeLabel)
        Me.NumberPanel.Controls.Add(Me.SexCodeLabel)
        Me.NumberPanel.Controls.Add(Me.ExeDateIDTextbox)
        Me.NumberPanel.Controls.Add(Me.ExeDateIDLabel)
        Me.NumberPanel.Controls.Add(Me.ListLineTextbox)
        Me.NumberPanel.Controls.Add(Me.ListPageTextbox)
        Me.NumberPanel.Controls.Add(Me.ListBookTextbox)
        Me.NumberPanel.Controls.Add(Me.ListLineLabel)
        Me.NumberPanel.Controls.Add(Me.ListPageLabel)
        Me.NumberPanel.Controls.Add(Me.LblIcoPollsCode)
        Me.NumberPanel.Location = New System.Drawing.Point(3, 69)
        Me.NumberPanel.Name = "NumberPanel"
        Me.NumberPanel.Size = New System.Drawing.Size(587, 71)
        Me.NumberPanel.TabIndex = 19
        '
        'TxtPollsCode
        '
        Me.TxtPollsCode.BackColor = System.Drawing.Color.White
        Me.TxtPollsCode.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.TxtPollsCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtPollsCode.FocusAllSelect = False
        Me.TxtPollsCode.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TxtPollsCode.ForeColor = System.Drawing.Color.Black
        Me.TxtPollsCode.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.TxtPollsCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtPollsCode.ImeModeFixed = System.Windows.Forms.ImeMode.Disable
        Me.TxtPollsCode.Location = New System.Drawing.Point(6, 36)
        Me.TxtPollsCode.Name = "TxtPollsCode"
        Me.TxtPollsCode.NeedValue = False
        Me.TxtPollsCode.PermitChars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        Me.TxtPollsCode.Size = New System.Drawing.Size(90, 28)
        Me.TxtPollsCode.StopEnterBeep = False
        Me.TxtPollsCode.TabIndex = 20
        Me.TxtPollsCode.Text = "01234"
        Me.TxtPollsCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TxtPollsCode.UseFitFont = False
        Me.TxtPollsCode.UseKeyFocusEnter = False
        Me.TxtPollsCode.UseKeyFocusTab = True
        Me.TxtPollsCode.UseReadOnlyColor = True
        '
        'SexCodeTextbox
        '
        Me.SexCodeTextbox.BackColor = System.Drawing.Color.White
        Me.SexCodeTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.SexCodeTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SexCodeTextbox.FocusAllSelect = False
        Me.SexCodeTextbox.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SexCodeTextbox.ForeColor = System.Drawing.Color.Black
        Me.SexCodeTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.SexCodeTextbox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.SexCodeTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.Disable
        Me.SexCodeTextbox.Location = New System.Drawing.Point(390, 36)
        Me.SexCodeTextbox.MaxLength = 1
        Me.SexCodeTextbox.Name = "SexCodeTextbox"
        Me.SexCodeTextbox.NeedValue = False
        Me.SexCodeTextbox.PermitChars = "0123456789"
        Me.SexCodeTextbox.Size = New System.Drawing.Size(90, 28)
        Me.SexCodeTextbox.StopEnterBeep = False
        Me.SexCodeTextbox.TabIndex = 40
        Me.SexCodeTextbox.Text = "00"
        Me.SexCodeTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.SexCodeTextbox.UseFitFont = False
        Me.SexCodeTextbox.UseKeyFocusEnter = False
        Me.SexCodeTextbox.UseKeyFocusTab = True
        Me.SexCodeTextbox.UseReadOnlyColor = True
        '
        'ListBookLabel
        '
        Me.ListBookLabel.BackColor = System.Drawing.Color.Transparent
        Me.ListBookLabel.Location = New System.Drawing.Point(136, 5)
        Me.ListBookLabel.Name = "ListBookLabel"
        Me.ListBookLabel.Size = New System.Drawing.Size(56, 30)
        Me.ListBookLabel.TabIndex = 24
        Me.ListBookLabel.Text = "簿冊"
        Me.ListBookLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ExeDateIDIcoLabel
        '
        Me.ExeDateIDIcoLabel.Image = CType(resources.GetObject("ExeDateIDIcoLabel.Image"), System.Drawing.Image)
        Me.ExeDateIDIcoLabel.Location = New System.Drawing.Point(485, 4)
        Me.ExeDateIDIcoLabel.Name = "ExeDateIDIcoLabel"
        Me.ExeDateIDIcoLabel.Size = New System.Drawing.Size(31, 30)
        Me.ExeDateIDIcoLabel.TabIndex = 4
        '
        'SexCodeIcoLabel
        '
        Me.SexCodeIcoLabel.Image = CType(resources.GetObject("SexCodeIcoLabel.Image"), System.Drawing.Image)
        Me.SexCodeIcoLabel.Location = New System.Drawing.Point(391, 5)
        Me.SexCodeIcoLabel.Name = "SexCodeIcoLabel"
        Me.SexCodeIcoLabel.Size = New System.Drawing.Size(31, 30)
        Me.SexCodeIcoLabel.TabIndex = 4
        '
        'ListLineIcoLabel
        '
        Me.ListLineIcoLabel.Image = CType(resources.GetObject("ListLineIcoLabel.Image"), System.Drawing.Image)
        Me.ListLineIcoLabel.Location = New System.Drawing.Point(291, 4)
        Me.ListLineIcoLabel.Name = "ListLineIcoLabel"
        Me.ListLineIcoLabel.Size = New System.Drawing.Size(31, 30)
        Me.ListLineIcoLabel.TabIndex = 4
        '
        'ListPageIcoLabel
        '
        Me.ListPageIcoLabel.Image = CType(resources.GetObject("ListPageIcoLabel.Image"), System.Drawing.Image)
        Me.ListPageIcoLabel.Location = New System.Drawing.Point(199, 4)
        Me.ListPageIcoLabel.Name = "ListPageIcoLabel"
        Me.ListPageIcoLabel.Size = New System.Drawing.Size(31, 30)
        Me.ListPageIcoLabel.TabIndex = 4
        '
        'VoteCodeIcoLabel
        '
        Me.VoteCodeIcoLabel.Image = CType(resources.GetObject("VoteCodeIcoLabel.Image"), System.Drawing.Image)
        Me.VoteCodeIcoLabel.Location = New System.Drawing.Point(4, 4)
        Me.VoteCodeIcoLabel.Name = "VoteCodeIcoLabel"
        Me.VoteCodeIcoLabel.Size = New System.Drawing.Size(31, 30)
        Me.VoteCodeIcoLabel.TabIndex = 3
        '
        'ListBookIcoLabel
        '
        Me.ListBookIcoLabel.Image = CType(resources.GetObject("ListBookIcoLabel.Image"), System.Drawing.Image)
        Me.ListBookIcoLabel.Location = New System.Drawing.Point(104, 5)
        Me.ListBookIcoLabel.Name = "ListBookIcoLabel"
        Me.ListBookIcoLabel.Size = New System.Drawing.Size(31, 30)
        Me.ListBookIcoLabel.TabIndex = 2
        '
        'LblIcoBookNum
        '
        Me.LblIcoBookNum.BackColor = System.Drawing.Color.Transparent
        Me.LblIcoBookNum.Location = New System.Drawing.Point(131, 4)
        Me.LblIcoBookNum.Name = "LblIcoBookNum"
        Me.LblIcoBookNum.Size = New System.Drawing.Size(27, 30)
        Me.LblIcoBookNum.TabIndex = 34
        '
        'VoteCodeLabel
        '
        Me.VoteCodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.VoteCodeLabel.Location = New System.Drawing.Point(37, 4)
        Me.VoteCodeLabel.Name = "VoteCodeLabel"
        Me.VoteCodeLabel.Size = New System.Drawing.Size(61, 30)
        Me.VoteCodeLabel.TabIndex = 33
        Me.VoteCodeLabel.Text = "投票区"
        Me.VoteCodeLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'SexCodeLabel
        '
        Me.SexCodeLabel.BackColor = System.Drawing.Color.Transparent
        Me.SexCodeLabel.Location = New System.Drawing.Point(420, 4)
        Me.SexCodeLabel.Name = "SexCodeLabel"
        Me.SexCodeLabel.Size = New System.Drawing.Size(60, 30)
        Me.SexCodeLabel.TabIndex = 32
        Me.SexCodeLabel.Text = "性別"
        Me.SexCodeLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ExeDateIDTextbox
        '
        Me.ExeDateIDTextbox.BackColor = System.Drawing.Color.White
        Me.ExeDateIDTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ExeDateIDTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExeDateIDTextbox.FocusAllSelect = False
        Me.ExeDateIDTextbox.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExeDateIDTextbox.ForeColor = System.Drawing.Color.Black
        Me.ExeDateIDTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ExeDateIDTextbox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ExeDateIDTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.Disable
        Me.ExeDateIDTextbox.Location = New System.Drawing.Point(485, 36)
        Me.ExeDateIDTextbox.MaxLength = 3
        Me.ExeDateIDTextbox.Name = "ExeDateIDTextbox"
        Me.ExeDateIDTextbox.NeedValue = False
        Me.ExeDateIDTextbox.PermitChars = "0123456789"
        Me.ExeDateIDTextbox.Size = New System.Drawing.Size(90, 28)
        Me.ExeDateIDTextbox.StopEnterBeep = False
        Me.ExeDateIDTextbox.TabIndex = 45
        Me.ExeDateIDTextbox.Text = "000"
        Me.ExeDateIDTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ExeDateIDTextbox.UseFitFont = False
        Me.ExeDateIDTextbox.UseKeyFocusEnter = False
        Me.ExeDateIDTextbox.UseKeyFocusTab = True
        Me.ExeDateIDTextbox.UseReadOnlyColor = True
        '
        'ExeDateIDLabel
        '
        Me.ExeDateIDLabel.BackColor = System.Drawing.Color.Transparent
        Me.ExeDateIDLabel.Location = New System.Drawing.Point(517, 4)
        Me.ExeDateIDLabel.Name = "ExeDateIDLabel"
        Me.ExeDateIDLabel.Size = New System.Drawing.Size(53, 30)
        Me.ExeDateIDLabel.TabIndex = 30
        Me.ExeDateIDLabel.Text = "執行日ID"
        Me.ExeDateIDLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ListLineTextbox
        '
        Me.ListLineTextbox.BackColor = System.Drawing.Color.White
        Me.ListLineTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ListLineTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListLineTextbox.FocusAllSelect = False
        Me.ListLineTextbox.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListLineTextbox.ForeColor = System.Drawing.Color.Black
        Me.ListLineTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ListLineTextbox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ListLineTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.Disable
        Me.ListLineTextbox.Location = New System.Drawing.Point(294, 36)
        Me.ListLineTextbox.MaxLength = 5
        Me.ListLineTextbox.Name = "ListLineTextbox"
        Me.ListLineTextbox.NeedValue = False
        Me.ListLineTextbox.PermitChars = "0123456789"
        Me.ListLineTextbox.Size = New System.Drawing.Size(90, 28)
        Me.ListLineTextbox.StopEnterBeep = False
        Me.ListLineTextbox.TabIndex = 35
        Me.ListLineTextbox.Text = "01234"
        Me.ListLineTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ListLineTextbox.UseFitFont = False
        Me.ListLineTextbox.UseKeyFocusEnter = False
        Me.ListLineTextbox.UseKeyFocusTab = True
        Me.ListLineTextbox.UseReadOnlyColor = True
        '
        'ListPageTextbox
        '
        Me.ListPageTextbox.BackColor = System.Drawing.Color.White
        Me.ListPageTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ListPageTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListPageTextbox.FocusAllSelect = False
        Me.ListPageTextbox.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListPageTextbox.ForeColor = System.Drawing.Color.Black
        Me.ListPageTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ListPageTextbox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ListPageTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.Disable
        Me.ListPageTextbox.Location = New System.Drawing.Point(198, 36)
        Me.ListPageTextbox.MaxLength = 5
        Me.ListPageTextbox.Name = "ListPageTextbox"
        Me.ListPageTextbox.NeedValue = False
        Me.ListPageTextbox.PermitChars = "0123456789"
        Me.ListPageTextbox.Size = New System.Drawing.Size(90, 28)
        Me.ListPageTextbox.StopEnterBeep = False
        Me.ListPageTextbox.TabIndex = 30
        Me.ListPageTextbox.Text = "01234"
        Me.ListPageTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ListPageTextbox.UseFitFont = False
        Me.ListPageTextbox.UseKeyFocusEnter = False
        Me.ListPageTextbox.UseKeyFocusTab = True
        Me.ListPageTextbox.UseReadOnlyColor = True
        '
        'ListBookTextbox
        '
        Me.ListBookTextbox.BackColor = System.Drawing.Color.White
        Me.ListBookTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ListBookTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBookTextbox.FocusAllSelect = False
        Me.ListBookTextbox.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ListBookTextbox.ForeColor = System.Drawing.Color.Black
        Me.ListBookTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ListBookTextbox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.ListBookTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.Disable
        Me.ListBookTextbox.Location = New System.Drawing.Point(102, 36)
        Me.ListBookTextbox.MaxLength = 6
        Me.ListBookTextbox.Name = "ListBookTextbox"
        Me.ListBookTextbox.NeedValue = False
        Me.ListBookTextbox.PermitChars = "0123456789"
        Me.ListBookTextbox.Size = New System.Drawing.Size(90, 28)
        Me.ListBookTextbox.StopEnterBeep = False
        Me.ListBookTextbox.TabIndex = 25
        Me.ListBookTextbox.Text = "01234"
        Me.ListBookTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ListBookTextbox.UseFitFont = False
        Me.ListBookTextbox.UseKeyFocusEnter = False
        Me.ListBookTextbox.UseKeyFocusTab = True
        Me.ListBookTextbox.UseReadOnlyColor = True
        '
        'ListLineLabel
        '
        Me.ListLineLabel.BackColor = System.Drawing.Color.Transparent
        Me.ListLineLabel.Location = New System.Drawing.Point(318, 4)
        Me.ListLineLabel.Name = "ListLineLabel"
        Me.ListLineLabel.Size = New System.Drawing.Size(61, 30)
        Me.ListLineLabel.TabIndex = 26
        Me.ListLineLabel.Text = "行"
        Me.ListLineLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'ListPageLabel
        '
        Me.ListPageLabel.BackColor = System.Drawing.Color.Transparent
        Me.ListPageLabel.Location = New System.Drawing.Point(231, 5)
        Me.ListPageLabel.Name = "ListPageLabel"
        Me.ListPageLabel.Size = New System.Drawing.Size(57, 30)
        Me.ListPageLabel.TabIndex = 25
        Me.ListPageLabel.Text = "ページ"
        Me.ListPageLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LblIcoPollsCode
        '
        Me.LblIcoPollsCode.BackColor = System.Drawing.Color.Transparent
        Me.LblIcoPollsCode.Location = New System.Drawing.Point(4, 4)
        Me.LblIcoPollsCode.Name = "LblIcoPollsCode"
        Me.LblIcoPollsCode.Size = New System.Drawing.Size(27, 30)
        Me.LblIcoPollsCode.TabIndex = 22
        '
        'PersonPanel
        '
        Me.PersonPanel.BorderColor = System.Drawing.Color.Black
        Me.PersonPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PersonPanel.BorderWidth = 1
        Me.PersonPanel.Controls.Add(Me.BirthdayTextBox)
        Me.PersonPanel.Controls.Add(Me.Birthdaylabel)
        Me.PersonPanel.Controls.Add(Me.NameKanaTextbox)
        Me.PersonPanel.Controls.Add(Me.ReCollationButton)
        Me.PersonPanel.Controls.Add(Me.NameKanaLabel)
        Me.PersonPanel.Location = New System.Drawing.Point(596, 12)
        Me.PersonPanel.Name = "PersonPanel"
        Me.PersonPanel.Size = New System.Drawing.Size(405, 85)
        Me.PersonPanel.TabIndex = 54
        '
        'BirthdayTextBox
        '
        Me.BirthdayTextBox.BackColor = System.Drawing.Color.White
        Me.BirthdayTextBox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.BirthdayTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BirthdayTextBox.FocusAllSelect = False
        Me.BirthdayTextBox.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BirthdayTextBox.ForeColor = System.Drawing.Color.Black
        Me.BirthdayTextBox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.BirthdayTextBox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.BirthdayTextBox.ImeModeFixed = System.Windows.Forms.ImeMode.NoControl
        Me.BirthdayTextBox.Location = New System.Drawing.Point(75, 45)
        Me.BirthdayTextBox.MaxLength = 20
        Me.BirthdayTextBox.Name = "BirthdayTextBox"
        Me.BirthdayTextBox.NeedValue = False
        Me.BirthdayTextBox.PermitChars = ""
        Me.BirthdayTextBox.Size = New System.Drawing.Size(200, 28)
        Me.BirthdayTextBox.StopEnterBeep = False
        Me.BirthdayTextBox.TabIndex = 60
        Me.BirthdayTextBox.Text = "昭和22年2月11日"
        Me.BirthdayTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.BirthdayTextBox.UseFitFont = False
        Me.BirthdayTextBox.UseKeyFocusEnter = False
        Me.BirthdayTextBox.UseKeyFocusTab = True
        Me.BirthdayTextBox.UseReadOnlyColor = True
        '
        'Birthdaylabel
        '
        Me.Birthdaylabel.BackColor = System.Drawing.Color.Transparent
        Me.Birthdaylabel.Location = New System.Drawing.Point(4, 45)
        Me.Birthdaylabel.Name = "Birthdaylabel"
        Me.Birthdaylabel.Size = New System.Drawing.Size(69, 28)
        Me.Birthdaylabel.TabIndex = 38
        Me.Birthdaylabel.Text = "生年月日"
        Me.Birthdaylabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NameKanaTextbox
        '
        Me.NameKanaTextbox.BackColor = System.Drawing.Color.White
        Me.NameKanaTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.NameKanaTextbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NameKanaTextbox.FocusAllSelect = False
        Me.NameKanaTextbox.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NameKanaTextbox.ForeColor = System.Drawing.Color.Black
        Me.NameKanaTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.NameKanaTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.NoControl
        Me.NameKanaTextbox.Location = New System.Drawing.Point(75, 11)
        Me.NameKanaTextbox.Name = "NameKanaTextbox"
        Me.NameKanaTextbox.NeedValue = False
        Me.NameKanaTextbox.PermitChars = ""
        Me.NameKanaTextbox.Size = New System.Drawing.Size(312, 24)
        Me.NameKanaTextbox.StopEnterBeep = False
        Me.NameKanaTextbox.TabIndex = 50
        Me.NameKanaTextbox.Text = "ﾊﾄﾔﾏ ﾕｷｵ"
        Me.NameKanaTextbox.UseFitFont = False
        Me.NameKanaTextbox.UseKeyFocusEnter = False
        Me.NameKanaTextbox.UseKeyFocusTab = True
        Me.NameKanaTextbox.UseReadOnlyColor = True
        '
        'ReCollationButton
        '
        Me.ReCollationButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReCollationButton.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ReCollationButton.BackFocusImage = Nothing
        Me.ReCollationButton.DisenabledImage = Nothing
        Me.ReCollationButton.FocusFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ReCollationButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ReCollationButton.ForeColor = System.Drawing.Color.White
        Me.ReCollationButton.ForeFocusColor = System.Drawing.Color.Yellow
        Me.ReCollationButton.Image = CType(resources.GetObject("ReCollationButton.Image"), System.Drawing.Image)
        Me.ReCollationButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ReCollationButton.IsInvertView = False
        Me.ReCollationButton.Location = New System.Drawing.Point(295, 41)
        Me.ReCollationButton.Name = "ReCollationButton"
        Me.ReCollationButton.PaintFocusFrame = True
        Me.ReCollationButton.Size = New System.Drawing.Size(80, 35)
        Me.ReCollationButton.TabIndex = 75
        Me.ReCollationButton.Text = "再検索"
        Me.ReCollationButton.UseKeyFocusArrow = False
        Me.ReCollationButton.UseKeyFocusEnter = False
        Me.ReCollationButton.UseKeyFocusTab = True
        Me.ReCollationButton.UseVisualStyleBackColor = False
        Me.ReCollationButton.Visible = False
        '
        'NameKanaLabel
        '
        Me.NameKanaLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameKanaLabel.Location = New System.Drawing.Point(4, 11)
        Me.NameKanaLabel.Name = "NameKanaLabel"
        Me.NameKanaLabel.Size = New System.Drawing.Size(69, 23)
        Me.NameKanaLabel.TabIndex = 34
        Me.NameKanaLabel.Text = "カナ氏名"
        Me.NameKanaLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CollationButton
        '
        Me.CollationButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CollationButton.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CollationButton.BackFocusImage = Nothing
        Me.CollationButton.DisenabledImage = Nothing
        Me.CollationButton.FocusFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CollationButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CollationButton.ForeColor = System.Drawing.Color.White
        Me.CollationButton.ForeFocusColor = System.Drawing.Color.Yellow
        Me.CollationButton.Image = CType(resources.GetObject("CollationButton.Image"), System.Drawing.Image)
        Me.CollationButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CollationButton.IsInvertView = False
        Me.CollationButton.Location = New System.Drawing.Point(596, 105)
        Me.CollationButton.Name = "CollationButton"
        Me.CollationButton.PaintFocusFrame = True
        Me.CollationButton.Size = New System.Drawing.Size(190, 35)
        Me.CollationButton.TabIndex = 65
        Me.CollationButton.Text = "検索"
        Me.CollationButton.UseKeyFocusArrow = False
        Me.CollationButton.UseKeyFocusEnter = False
        Me.CollationButton.UseKeyFocusTab = True
        Me.CollationButton.UseVisualStyleBackColor = False
        '
        'PrimPanel
        '
        Me.PrimPanel.BorderColor = System.Drawing.Color.Black
        Me.PrimPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PrimPanel.BorderWidth = 1
        Me.PrimPanel.Controls.Add(Me.ExecuteDayCombo)
        Me.PrimPanel.Controls.Add(Me.ExecuteDateTextbox)
        Me.PrimPanel.Controls.Add(Me.ExecuteDateLabel)
        Me.PrimPanel.Controls.Add(Me.NameListDivideLabel)
        Me.PrimPanel.Controls.Add(Me.NameListDivideCombobox)
        Me.PrimPanel.Controls.Add(Me.PersonNoLabel)
        Me.PrimPanel.Controls.Add(Me.PersonNoTextbox)
        Me.PrimPanel.Location = New System.Drawing.Point(3, 12)
        Me.PrimPanel.Name = "PrimPanel"
        Me.PrimPanel.Size = New System.Drawing.Size(587, 51)
        Me.PrimPanel.TabIndex = 0
        '
        'ExecuteDayCombo
        '
        Me.ExecuteDayCombo.BackColor = System.Drawing.Color.White
        Me.ExecuteDayCombo.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ExecuteDayCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ExecuteDayCombo.ForeColor = System.Drawing.Color.Black
        Me.ExecuteDayCombo.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ExecuteDayCombo.FormattingEnabled = True
        Me.ExecuteDayCombo.Location = New System.Drawing.Point(385, 23)
        Me.ExecuteDayCombo.Name = "ExecuteDayCombo"
        Me.ExecuteDayCombo.NeedValue = False
        Me.ExecuteDayCombo.Size = New System.Drawing.Size(190, 23)
        Me.ExecuteDayCombo.TabIndex = 39
        Me.ExecuteDayCombo.UseKeyFocusEnter = False
        Me.ExecuteDayCombo.UseKeyFocusTab = True
        '
        'ExecuteDateTextbox
        '
        Me.ExecuteDateTextbox.BackColor = System.Drawing.Color.White
        Me.ExecuteDateTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.ExecuteDateTextbox.FocusAllSelect = False
        Me.ExecuteDateTextbox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ExecuteDateTextbox.ForeColor = System.Drawing.Color.Black
        Me.ExecuteDateTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.ExecuteDateTextbox.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.ExecuteDateTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.NoControl
        Me.ExecuteDateTextbox.Location = New System.Drawing.Point(536, 3)
        Me.ExecuteDateTextbox.MaxLength = 20
        Me.ExecuteDateTextbox.Name = "ExecuteDateTextbox"
        Me.ExecuteDateTextbox.NeedValue = False
        Me.ExecuteDateTextbox.PermitChars = ""
        Me.ExecuteDateTextbox.Size = New System.Drawing.Size(39, 23)
        Me.ExecuteDateTextbox.StopEnterBeep = False
        Me.ExecuteDateTextbox.TabIndex = 15
        Me.ExecuteDateTextbox.Text = "平成99年99月99日"
        Me.ExecuteDateTextbox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ExecuteDateTextbox.UseFitFont = False
        Me.ExecuteDateTextbox.UseKeyFocusEnter = False
        Me.ExecuteDateTextbox.UseKeyFocusTab = True
        Me.ExecuteDateTextbox.UseReadOnlyColor = True
        Me.ExecuteDateTextbox.Visible = False
        '
        'ExecuteDateLabel
        '
        Me.ExecuteDateLabel.BackColor = System.Drawing.Color.Transparent
        Me.ExecuteDateLabel.Location = New System.Drawing.Point(383, 0)
        Me.ExecuteDateLabel.Name = "ExecuteDateLabel"
        Me.ExecuteDateLabel.Size = New System.Drawing.Size(80, 20)
        Me.ExecuteDateLabel.TabIndex = 38
        Me.ExecuteDateLabel.Text = "執行日"
        Me.ExecuteDateLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'NameListDivideLabel
        '
        Me.NameListDivideLabel.BackColor = System.Drawing.Color.Transparent
        Me.NameListDivideLabel.Location = New System.Drawing.Point(181, 0)
        Me.NameListDivideLabel.Name = "NameListDivideLabel"
        Me.NameListDivideLabel.Size = New System.Drawing.Size(80, 20)
        Me.NameListDivideLabel.TabIndex = 36
        Me.NameListDivideLabel.Text = "名簿区分"
        Me.NameListDivideLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'NameListDivideCombobox
        '
        Me.NameListDivideCombobox.BackColor = System.Drawing.Color.White
        Me.NameListDivideCombobox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.NameListDivideCombobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NameListDivideCombobox.ForeColor = System.Drawing.Color.Black
        Me.NameListDivideCombobox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.NameListDivideCombobox.FormattingEnabled = True
        Me.NameListDivideCombobox.Location = New System.Drawing.Point(184, 23)
        Me.NameListDivideCombobox.Name = "NameListDivideCombobox"
        Me.NameListDivideCombobox.NeedValue = False
        Me.NameListDivideCombobox.Size = New System.Drawing.Size(190, 23)
        Me.NameListDivideCombobox.TabIndex = 10
        Me.NameListDivideCombobox.UseKeyFocusEnter = False
        Me.NameListDivideCombobox.UseKeyFocusTab = True
        '
        'PersonNoLabel
        '
        Me.PersonNoLabel.BackColor = System.Drawing.Color.Transparent
        Me.PersonNoLabel.Location = New System.Drawing.Point(3, 0)
        Me.PersonNoLabel.Name = "PersonNoLabel"
        Me.PersonNoLabel.Size = New System.Drawing.Size(80, 20)
        Me.PersonNoLabel.TabIndex = 34
        Me.PersonNoLabel.Text = "宛名番号"
        Me.PersonNoLabel.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PersonNoTextbox
        '
        Me.PersonNoTextbox.BackColor = System.Drawing.Color.White
        Me.PersonNoTextbox.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(234, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.PersonNoTextbox.FocusAllSelect = False
        Me.PersonNoTextbox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PersonNoTextbox.ForeColor = System.Drawing.Color.Black
        Me.PersonNoTextbox.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(113, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.PersonNoTextbox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.PersonNoTextbox.ImeModeFixed = System.Windows.Forms.ImeMode.Disable
        Me.PersonNoTextbox.Location = New System.Drawing.Point(3, 23)
        Me.PersonNoTextbox.MaxLength = 12
        Me.PersonNoTextbox.Name = "PersonNoTextbox"
        Me.PersonNoTextbox.NeedValue = False
        Me.PersonNoTextbox.PermitChars = "0123456789"
        Me.PersonNoTextbox.Size = New System.Drawing.Size(175, 23)
        Me.PersonNoTextbox.StopEnterBeep = False
        Me.PersonNoTextbox.TabIndex = 5
        Me.PersonNoTextbox.UseFitFont = False
        Me.PersonNoTextbox.UseKeyFocusEnter = False
        Me.PersonNoTextbox.UseKeyFocusTab = True
        Me.PersonNoTextbox.UseReadOnlyColor = True
        '
        'PersonInfoPanel
        '
        Me.PersonInfoPanel.BorderColor = System.Drawing.Color.Black
        Me.PersonInfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PersonInfoPanel.BorderWidth = 1
        Me.PersonInfoPanel.Controls.Add(Me.PersonInfoDGV)
        Me.PersonInfoPanel.Location = New System.Drawing.Point(0, 0)
        Me.PersonInfoPanel.Name = "PersonInfoPanel"
        Me.PersonInfoPanel.Size = New System.Drawing.Size(990, 504)
        Me.PersonInfoPanel.TabIndex = 84
        '
        'PersonInfoDGV
        '
        Me.PersonInfoDGV.AllowUserToAddRows = False
        Me.PersonInfoDGV.AllowUserToDeleteRows = False
        Me.PersonInfoDGV.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.PersonInfoDGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(222, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PersonInfoDGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.PersonInfoDGV.ColumnHeadersHeight = 28
        Me.PersonInfoDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.PersonInfoDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colItemname, Me.colNoeValue, Me.colElection})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PersonInfoDGV.DefaultCellStyle = DataGridViewCellStyle8
        Me.PersonInfoDGV.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.PersonInfoDGV.GridColor = System.Drawing.Color.Gray
        Me.PersonInfoDGV.Location = New System.Drawing.Point(7, 6)
        Me.PersonInfoDGV.MultiSelect = False
        Me.PersonInfoDGV.Name = "PersonInfoDGV"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(222, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PersonInfoDGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.PersonInfoDGV.RowHeadersWidth = 60
        Me.PersonInfoDGV.RowTemplate.Height = 21
        Me.PersonInfoDGV.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PersonInfoDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.PersonInfoDGV.Size = New System.Drawing.Size(974, 492)
        Me.PersonInfoDGV.TabIndex = 85
        '
        'colItemname
        '
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Silver
        Me.colItemname.DefaultCellStyle = DataGridViewCellStyle5
        Me.colItemname.HeaderText = "項目名"
        Me.colItemname.Name = "colItemname"
        Me.colItemname.ReadOnly = True
        Me.colItemname.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colItemname.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colItemname.Width = 230
        '
        'colNoeValue
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.colNoeValue.DefaultCellStyle = DataGridViewCellStyle6
        Me.colNoeValue.HeaderText = "現在の設定値"
        Me.colNoeValue.Name = "colNoeValue"
        Me.colNoeValue.ReadOnly = True
        Me.colNoeValue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNoeValue.Width = 330
        '
        'colElection
        '
        Me.colElection.HeaderText = "更新後設定値"
        Me.colElection.Name = "colElection"
        Me.colElection.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colElection.Width = 330
        '
        'ConditionClearButton
        '
        Me.ConditionClearButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ConditionClearButton.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ConditionClearButton.BackFocusImage = Nothing
        Me.ConditionClearButton.DisenabledImage = Nothing
        Me.ConditionClearButton.FocusFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ConditionClearButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ConditionClearButton.ForeColor = System.Drawing.Color.White
        Me.ConditionClearButton.ForeFocusColor = System.Drawing.Color.Yellow
        Me.ConditionClearButton.Image = CType(resources.GetObject("ConditionClearButton.Image"), System.Drawing.Image)
        Me.ConditionClearButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ConditionClearButton.IsInvertView = False
        Me.ConditionClearButton.Location = New System.Drawing.Point(811, 105)
        Me.ConditionClearButton.Name = "ConditionClearButton"
        Me.ConditionClearButton.PaintFocusFrame = True
        Me.ConditionClearButton.Size = New System.Drawing.Size(190, 35)
        Me.ConditionClearButton.TabIndex = 70
        Me.ConditionClearButton.Text = "条件クリア"
        Me.ConditionClearButton.UseKeyFocusArrow = False
        Me.ConditionClearButton.UseKeyFocusEnter = False
        Me.ConditionClearButton.UseKeyFocusTab = True
        Me.ConditionClearButton.UseVisualStyleBackColor = False
        '
        'ChangeInfoPanel
        '
        Me.ChangeInfoPanel.BorderColor = System.Drawing.Color.Black
        Me.ChangeInfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ChangeInfoPanel.BorderWidth = 1
        Me.ChangeInfoPanel.Controls.Add(Me.ChangePersonDGV)
        Me.ChangeInfoPanel.Controls.Add(Me.ChangeInfoDGV)
        Me.ChangeInfoPanel.Location = New System.Drawing.Point(0, 0)
        Me.ChangeInfoPanel.Name = "ChangeInfoPanel"
        Me.ChangeInfoPanel.Size = New System.Drawing.Size(987, 504)
        Me.ChangeInfoPanel.TabIndex = 89
        '
        'ChangePersonDGV
        '
        Me.ChangePersonDGV.AllowUserToAddRows = False
        Me.ChangePersonDGV.AllowUserToDeleteRows = False
        Me.ChangePersonDGV.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ChangePersonDGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(222, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ChangePersonDGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.ChangePersonDGV.ColumnHeadersHeight = 28
        Me.ChangePersonDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ChangePersonDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ChangePersonDGV.DefaultCellStyle = DataGridViewCellStyle14
        Me.ChangePersonDGV.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChangePersonDGV.GridColor = System.Drawing.Color.Gray
        Me.ChangePersonDGV.Location = New System.Drawing.Point(6, 6)
        Me.ChangePersonDGV.MultiSelect = False
        Me.ChangePersonDGV.Name = "ChangePersonDGV"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(222, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ChangePersonDGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.ChangePersonDGV.RowHeadersWidth = 60
        Me.ChangePersonDGV.RowTemplate.Height = 21
        Me.ChangePersonDGV.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ChangePersonDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ChangePersonDGV.Size = New System.Drawing.Size(974, 135)
        Me.ChangePersonDGV.TabIndex = 90
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Silver
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn4.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Width = 230
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn5.HeaderText = "現在の設定値"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 330
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "更新後設定値"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 330
        '
        'ChangeInfoDGV
        '
        Me.ChangeInfoDGV.AllowUserToAddRows = False
        Me.ChangeInfoDGV.AllowUserToDeleteRows = False
        Me.ChangeInfoDGV.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ChangeInfoDGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(222, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ChangeInfoDGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.ChangeInfoDGV.ColumnHeadersHeight = 28
        Me.ChangeInfoDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ChangeInfoDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.Column1, Me.Column2, Me.種別CD, Me.異動事由CD, Me.表示優先順位, Me.異動処理日})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ChangeInfoDGV.DefaultCellStyle = DataGridViewCellStyle11
        Me.ChangeInfoDGV.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChangeInfoDGV.GridColor = System.Drawing.Color.Gray
        Me.ChangeInfoDGV.Location = New System.Drawing.Point(6, 149)
        Me.ChangeInfoDGV.MultiSelect = False
        Me.ChangeInfoDGV.Name = "ChangeInfoDGV"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(122, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(222, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ChangeInfoDGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.ChangeInfoDGV.RowHeadersWidth = 60
        Me.ChangeInfoDGV.RowTemplate.Height = 21
        Me.ChangeInfoDGV.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ChangeInfoDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ChangeInfoDGV.Size = New System.Drawing.Size(969, 345)
        Me.ChangeInfoDGV.TabIndex = 91
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.Silver
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn1.HeaderText = "種別"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 180
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.Silver
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn2.HeaderText = "異動事由"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "設定有無"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'Column1
        '
        Me.Column1.HeaderText = "異動届出日"
        Me.Column1.MaxInputLength = 11
        Me.Column1.Name = "Column1"
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 200
        '
        'Column2
        '
        Me.Column2.HeaderText = "異動日"
        Me.Column2.MaxInputLength = 11
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 200
        '
        '種別CD
        '
        Me.種別CD.HeaderText = "種別CD"
        Me.種別CD.Name = "種別CD"
        Me.種別CD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.種別CD.Visible = False
        '
        '異動事由CD
        '
        Me.異動事由CD.HeaderText = "異動事由CD"
        Me.異動事由CD.Name = "異動事由CD"
        Me.異動事由CD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.異動事由CD.Visible = False
        '
        '表示優先順位
        '
        Me.表示優先順位.HeaderText = "表示優先順位"
        Me.表示優先順位.Name = "表示優先順位"
        Me.表示優先順位.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.表示優先順位.Visible = False
        '
        '異動処理日
        '
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.異動処理日.DefaultCellStyle = DataGridViewCellStyle16
        Me.異動処理日.HeaderText = "異動処理日時"
        Me.異動処理日.Name = "異動処理日"
        Me.異動処理日.ReadOnly = True
        Me.異動処理日.Width = 200
        '
        'UpdateButton
        '
        Me.UpdateButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UpdateButton.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.UpdateButton.BackFocusImage = Nothing
        Me.UpdateButton.DisenabledImage = Nothing
        Me.UpdateButton.FocusFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpdateButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.UpdateButton.ForeColor = System.Drawing.Color.White
        Me.UpdateButton.ForeFocusColor = System.Drawing.Color.Yellow
        Me.UpdateButton.Image = CType(resources.GetObject("UpdateButton.Image"), System.Drawing.Image)
        Me.UpdateButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UpdateButton.IsInvertView = False
        Me.UpdateButton.Location = New System.Drawing.Point(7, 684)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.PaintFocusFrame = True
        Me.UpdateButton.Size = New System.Drawing.Size(115, 38)
        Me.UpdateButton.TabIndex = 95
        Me.UpdateButton.Text = "更新"
        Me.UpdateButton.UseKeyFocusArrow = False
        Me.UpdateButton.UseKeyFocusEnter = False
        Me.UpdateButton.UseKeyFocusTab = True
        Me.UpdateButton.UseVisualStyleBackColor = False
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CloseButton.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CloseButton.BackFocusImage = Nothing
        Me.CloseButton.DisenabledImage = Nothing
        Me.CloseButton.FocusFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseButton.ForeColor = System.Drawing.Color.White
        Me.CloseButton.ForeFocusColor = System.Drawing.Color.Yellow
        Me.CloseButton.Image = CType(resources.GetObject("CloseButton.Image"), System.Drawing.Image)
        Me.CloseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CloseButton.IsInvertView = False
        Me.CloseButton.Location = New System.Drawing.Point(882, 684)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.PaintFocusFrame = True
        Me.CloseButton.Size = New System.Drawing.Size(115, 38)
        Me.CloseButton.TabIndex = 100
        Me.CloseButton.Text = "閉じる"
        Me.CloseButton.UseKeyFocusArrow = False
        Me.CloseButton.UseKeyFocusEnter = False
        Me.CloseButton.UseKeyFocusTab = True
        Me.CloseButton.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(3, 146)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(998, 532)
        Me.TabControl1.TabIndex = 101
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage1.Controls.Add(Me.PersonInfoPanel)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(990, 499)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "個 人 情 報"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TabPage2.Controls.Add(Me.ChangeInfoPanel)
        Me.TabPage2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(990, 499)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "異 動 情 報"
        '
        'EditButton
        '
        Me.EditButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditButton.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EditButton.BackFocusImage = Nothing
        Me.EditButton.DisenabledImage = Nothing
        Me.EditButton.FocusFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EditButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.EditButton.ForeColor = System.Drawing.Color.White
        Me.EditButton.ForeFocusColor = System.Drawing.Color.Yellow
        Me.EditButton.Image = CType(resources.GetObject("EditButton.Image"), System.Drawing.Image)
        Me.EditButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditButton.IsInvertView = False
        Me.EditButton.Location = New System.Drawing.Point(426, 684)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.PaintFocusFrame = True
        Me.EditButton.Size = New System.Drawing.Size(147, 38)
        Me.EditButton.TabIndex = 102
        Me.EditButton.Text = "一括修正"
        Me.EditButton.UseKeyFocusArrow = False
        Me.EditButton.UseKeyFocusEnter = False
        Me.EditButton.UseKeyFocusTab = True
        Me.EditButton.UseVisualStyleBackColor = False
        Me.EditButton.Visible = False
        '
        'ChkHouseHolder
        '
        Me.ChkHouseHolder.AutoSize = True
        Me.ChkHouseHolder.Location = New System.Drawing.Point(154, 695)
        Me.ChkHouseHolder.Name = "ChkHouseHolder"
        Me.ChkHouseHolder.Size = New System.Drawing.Size(157, 19)
        Me.ChkHouseHolder.TabIndex = 95
        Me.ChkHouseHolder.Text = "世帯主として登録する"
        Me.ChkHouseHolder.UseVisualStyleBackColor = True
        '
        'AttributeButton
        '
        Me.AttributeButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AttributeButton.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AttributeButton.BackFocusImage = Nothing
        Me.AttributeButton.DisenabledImage = Nothing
        Me.AttributeButton.FocusFont = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AttributeButton.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.AttributeButton.ForeColor = System.Drawing.Color.White
        Me.AttributeButton.ForeFocusColor = System.Drawing.Color.Yellow
        Me.AttributeButton.Image = CType(resources.GetObject("AttributeButton.Image"), System.Drawing.Image)
        Me.AttributeButton.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AttributeButton.IsInvertView = False
        Me.AttributeButton.Location = New System.Drawing.Point(639, 684)
        Me.AttributeButton.Name = "AttributeButton"
        Me.AttributeButton.PaintFocusFrame = True
        Me.AttributeButton.Size = New System.Drawing.Size(147, 38)
        Me.AttributeButton.TabIndex = 103
        Me.AttributeButton.Text = "属性管理一覧"
        Me.AttributeButton.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.AttributeButton.UseKeyFocusArrow = False
        Me.AttributeButton.UseKeyFocusEnter = False
        Me.AttributeButton.UseKeyFocusTab = True
        Me.AttributeButton.UseVisualStyleBackColor = False
        '
        '情報修正_個人情報修正
        '
        Me.ClientSize = New System.Drawing.Size(1006, 728)
        Me.Controls.Add(Me.AttributeButton)
        Me.Controls.Add(Me.ChkHouseHolder)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.UpdateButton)
        Me.Controls.Add(Me.ConditionClearButton)
        Me.Controls.Add(Me.CollationButton)
        Me.Controls.Add(Me.PrimPanel)
        Me.Controls.Add(Me.PersonPanel)
        Me.Controls.Add(Me.NumberPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "情報修正_個人情報修正"
        Me.Text = "個人情報修正"
        Me.NumberPanel.ResumeLayout(False)
        Me.PersonPanel.ResumeLayout(False)
        Me.PrimPanel.ResumeLayout(False)
        Me.PersonInfoPanel.ResumeLayout(False)
        CType(Me.PersonInfoDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ChangeInfoPanel.ResumeLayout(False)
        CType(Me.ChangePersonDGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChangeInfoDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Protected WithEvents NumberPanel As Mirenia.CustomPanel
    Protected WithEvents LblIcoBookNum As System.Windows.Forms.Label
    Protected WithEvents VoteCodeLabel As System.Windows.Forms.Label
    Protected WithEvents SexCodeLabel As System.Windows.Forms.Label
    Protected WithEvents ExeDateIDTextbox As Mirenia.ControlBasisTextboxNumberOnly
    Protected WithEvents ExeDateIDLabel As System.Windows.Forms.Label
    Protected WithEvents ListLineTextbox As Mirenia.ControlBasisTextboxNumberOnly
    Protected WithEvents ListPageTextbox As Mirenia.ControlBasisTextboxNumberOnly
    Protected WithEvents ListBookTextbox As Mirenia.ControlBasisTextboxNumberOnly
    Protected WithEvents ListLineLabel As System.Windows.Forms.Label
    Protected WithEvents ListPageLabel As System.Windows.Forms.Label
    Protected WithEvents ListBookLabel As System.Windows.Forms.Label
    Protected WithEvents LblIcoPollsCode As System.Windows.Forms.Label
    Friend WithEvents ListBookIcoLabel As System.Windows.Forms.Label
    Friend WithEvents ListPageIcoLabel As System.Windows.Forms.Label
    Friend WithEvents VoteCodeIcoLabel As System.Windows.Forms.Label
    Friend WithEvents ListLineIcoLabel As System.Windows.Forms.Label
    Friend WithEvents ExeDateIDIcoLabel As System.Windows.Forms.Label
    Friend WithEvents SexCodeIcoLabel As System.Windows.Forms.Label
    Protected WithEvents PersonPanel As Mirenia.CustomPanel
    Protected WithEvents CollationButton As Mirenia.ControlBasisButton
    Public WithEvents BirthdayTextBox As Mirenia.ControlBasisTextboxDate
    Protected WithEvents Birthdaylabel As System.Windows.Forms.Label
    Public WithEvents NameKanaTextbox As Mirenia.ControlBasisTextbox
    Protected WithEvents NameKanaLabel As System.Windows.Forms.Label
    Friend WithEvents PrimPanel As Mirenia.CustomPanel
    Protected WithEvents PersonNoLabel As System.Windows.Forms.Label
    Friend WithEvents PersonNoTextbox As Mirenia.ControlBasisTextboxNumberOnly
    Protected WithEvents NameListDivideLabel As System.Windows.Forms.Label
    Friend WithEvents NameListDivideCombobox As Mirenia.ControlBasisCombobox
    Protected WithEvents ExecuteDateLabel As System.Windows.Forms.Label
    Friend WithEvents PersonInfoPanel As Mirenia.CustomPanel
    Protected WithEvents PersonInfoDGV As System.Windows.Forms.DataGridView
    Protected WithEvents ConditionClearButton As ControlBasisButton
    Protected WithEvents ReCollationButton As ControlBasisButton
    Friend WithEvents ChangeInfoPanel As Mirenia.CustomPanel
    Protected WithEvents ChangeInfoDGV As System.Windows.Forms.DataGridView
    Protected WithEvents UpdateButton As ControlBasisButton
    Protected WithEvents CloseButton As ControlBasisButton
    Friend WithEvents ExecuteDateTextbox As ControlBasisTextboxDate
    Protected WithEvents SexCodeTextbox As ControlBasisTextboxNumberOnly
    Friend WithEvents colItemname As DataGridViewTextBoxColumn
    Friend WithEvents colNoeValue As DataGridViewTextBoxColumn
    Friend WithEvents colElection As DataGridViewTextBoxColumn
    Protected WithEvents TxtPollsCode As ControlBasisTextboxCodeOnly
    Friend WithEvents ExecuteDayCombo As ControlBasisCombobox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Protected WithEvents EditButton As ControlBasisButton
End Class
