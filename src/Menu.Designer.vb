<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Menu
    Inherits Menu_Basis

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Menu))
        Me.BtnMenu7 = New Mirenia.ControlToggleMenu()
        Me.BtnMenu5 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu6 = New Mirenia.ControlToggleMenu()
        Me.BtnMenu8 = New Mirenia.ControlButtonMenu()
        Me.PnlMenu6 = New System.Windows.Forms.Panel()
        Me.BtnMenu63 = New Mirenia.ControlToggleMenu()
        Me.BtnMenu62 = New Mirenia.ControlToggleMenu()
        Me.BtnMenu61 = New Mirenia.ControlToggleMenu()
        Me.BtnMenu60 = New Mirenia.ControlToggleMenu()
        Me.PnlMenu70 = New System.Windows.Forms.Panel()
        Me.BtnMenu707 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu706 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu705 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu704 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu703 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu702 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu701 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu700 = New Mirenia.ControlButtonMenu()
        Me.PnlMenu60 = New System.Windows.Forms.Panel()
        Me.BtnMenu603 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu602 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu601 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu600 = New Mirenia.ControlButtonMenu()
        Me.PnlMenu61 = New System.Windows.Forms.Panel()
        Me.BtnMenu613 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu612 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu611 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu610 = New Mirenia.ControlButtonMenu()
        Me.PnlMenu62 = New System.Windows.Forms.Panel()
        Me.BtnMenu624 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu623 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu622 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu621 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu620 = New Mirenia.ControlButtonMenu()
        Me.PnlMenu63 = New System.Windows.Forms.Panel()
        Me.BtnMenu633 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu632 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu631 = New Mirenia.ControlButtonMenu()
        Me.BtnMenu630 = New Mirenia.ControlButtonMenu()
        Me.PnlMenu.SuspendLayout()
        Me.PnlMenu6.SuspendLayout()
        Me.PnlMenu70.SuspendLayout()
        Me.PnlMenu60.SuspendLayout()
        Me.PnlMenu61.SuspendLayout()
        Me.PnlMenu62.SuspendLayout()
        Me.PnlMenu63.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlControl
        '
        Me.PnlControl.Location = New System.Drawing.Point(269, 545)
        '
        'PnlMenu
        '
        Me.PnlMenu.Controls.Add(Me.BtnMenu8)
        Me.PnlMenu.Controls.Add(Me.BtnMenu5)
        Me.PnlMenu.Controls.Add(Me.BtnMenu6)
        Me.PnlMenu.Controls.Add(Me.BtnMenu7)
        Me.PnlMenu.Size = New System.Drawing.Size(250, 329)
        '
        'BtnMenu7
        '
        Me.BtnMenu7.Appearance = System.Windows.Forms.Appearance.Button
        Me.BtnMenu7.DisenabledImage = Nothing
        Me.BtnMenu7.FlatAppearance.BorderSize = 0
        Me.BtnMenu7.Location = New System.Drawing.Point(0, 237)
        Me.BtnMenu7.Name = "BtnMenu7"
        Me.BtnMenu7.NormalImage = Nothing
        Me.BtnMenu7.SelectImage = Nothing
        Me.BtnMenu7.Size = New System.Drawing.Size(250, 79)
        Me.BtnMenu7.TabIndex = 5
        Me.BtnMenu7.TabStop = True
        Me.BtnMenu7.Text = "システム設計"
        Me.BtnMenu7.UseVisualStyleBackColor = False
        '
        'BtnMenu5
        '
        Me.BtnMenu5.BackColor = System.Drawing.Color.White
        Me.BtnMenu5.BackFocus = System.Drawing.Color.Empty
        Me.BtnMenu5.DisenabledImage = Nothing
        Me.BtnMenu5.Flat = True
        Me.BtnMenu5.FlatAppearance.BorderSize = 0
        Me.BtnMenu5.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu5.ForeFocusColor = System.Drawing.Color.Empty
        Me.BtnMenu5.Location = New System.Drawing.Point(0, 158)
        Me.BtnMenu5.Name = "BtnMenu5"
        Me.BtnMenu5.NormalImage = Nothing
        Me.BtnMenu5.SelectImage = Nothing
        Me.BtnMenu5.Size = New System.Drawing.Size(250, 79)
        Me.BtnMenu5.TabIndex = 4
        Me.BtnMenu5.Text = "帳票出力"
        Me.BtnMenu5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu5.UseVisualStyleBackColor = False
        '
        'BtnMenu6
        '
        Me.BtnMenu6.Appearance = System.Windows.Forms.Appearance.Button
        Me.BtnMenu6.DisenabledImage = Nothing
        Me.BtnMenu6.FlatAppearance.BorderSize = 0
        Me.BtnMenu6.Location = New System.Drawing.Point(0, 79)
        Me.BtnMenu6.Name = "BtnMenu6"
        Me.BtnMenu6.NormalImage = Nothing
        Me.BtnMenu6.SelectImage = Nothing
        Me.BtnMenu6.Size = New System.Drawing.Size(250, 79)
        Me.BtnMenu6.TabIndex = 3
        Me.BtnMenu6.TabStop = True
        Me.BtnMenu6.Text = "データ管理"
        Me.BtnMenu6.UseVisualStyleBackColor = False
        '
        'BtnMenu8
        '
        Me.BtnMenu8.BackColor = System.Drawing.Color.White
        Me.BtnMenu8.BackFocus = System.Drawing.Color.Empty
        Me.BtnMenu8.DisenabledImage = Nothing
        Me.BtnMenu8.Flat = True
        Me.BtnMenu8.FlatAppearance.BorderSize = 0
        Me.BtnMenu8.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu8.ForeFocusColor = System.Drawing.Color.Empty
        Me.BtnMenu8.Location = New System.Drawing.Point(0, 0)
        Me.BtnMenu8.Name = "BtnMenu8"
        Me.BtnMenu8.NormalImage = Nothing
        Me.BtnMenu8.SelectImage = Nothing
        Me.BtnMenu8.Size = New System.Drawing.Size(250, 79)
        Me.BtnMenu8.TabIndex = 0
        Me.BtnMenu8.Text = "署名簿検索・登録"
        Me.BtnMenu8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu8.UseVisualStyleBackColor = False
        '
        'PnlMenu6
        '
        Me.PnlMenu6.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlMenu6.Controls.Add(Me.BtnMenu63)
        Me.PnlMenu6.Controls.Add(Me.BtnMenu62)
        Me.PnlMenu6.Controls.Add(Me.BtnMenu61)
        Me.PnlMenu6.Controls.Add(Me.BtnMenu60)
        Me.PnlMenu6.Location = New System.Drawing.Point(271, 182)
        Me.PnlMenu6.Name = "PnlMenu6"
        Me.PnlMenu6.Size = New System.Drawing.Size(270, 175)
        Me.PnlMenu6.TabIndex = 3
        Me.PnlMenu6.Visible = False
        '
        'BtnMenu63
        '
        Me.BtnMenu63.Appearance = System.Windows.Forms.Appearance.Button
        Me.BtnMenu63.DisenabledImage = Nothing
        Me.BtnMenu63.FlatAppearance.BorderSize = 0
        Me.BtnMenu63.Location = New System.Drawing.Point(10, 131)
        Me.BtnMenu63.Name = "BtnMenu63"
        Me.BtnMenu63.NormalImage = Nothing
        Me.BtnMenu63.SelectImage = Nothing
        Me.BtnMenu63.Size = New System.Drawing.Size(250, 35)
        Me.BtnMenu63.TabIndex = 3
        Me.BtnMenu63.TabStop = True
        Me.BtnMenu63.Text = "4.サーバー管理"
        Me.BtnMenu63.UseVisualStyleBackColor = False
        '
        'BtnMenu62
        '
        Me.BtnMenu62.Appearance = System.Windows.Forms.Appearance.Button
        Me.BtnMenu62.DisenabledImage = Nothing
        Me.BtnMenu62.FlatAppearance.BorderSize = 0
        Me.BtnMenu62.Location = New System.Drawing.Point(10, 90)
        Me.BtnMenu62.Name = "BtnMenu62"
        Me.BtnMenu62.NormalImage = Nothing
        Me.BtnMenu62.SelectImage = Nothing
        Me.BtnMenu62.Size = New System.Drawing.Size(250, 35)
        Me.BtnMenu62.TabIndex = 2
        Me.BtnMenu62.TabStop = True
        Me.BtnMenu62.Text = "3.上流連携"
        Me.BtnMenu62.UseVisualStyleBackColor = False
        '
        'BtnMenu61
        '
        Me.BtnMenu61.Appearance = System.Windows.Forms.Appearance.Button
        Me.BtnMenu61.DisenabledImage = Nothing
        Me.BtnMenu61.FlatAppearance.BorderSize = 0
        Me.BtnMenu61.Location = New System.Drawing.Point(10, 49)
        Me.BtnMenu61.Name = "BtnMenu61"
        Me.BtnMenu61.NormalImage = Nothing
        Me.BtnMenu61.SelectImage = Nothing
        Me.BtnMenu61.Size = New System.Drawing.Size(250, 35)
        Me.BtnMenu61.TabIndex = 1
        Me.BtnMenu61.TabStop = True
        Me.BtnMenu61.Text = "2.マスタ登録"
        Me.BtnMenu61.UseVisualStyleBackColor = False
        '
        'BtnMenu60
        '
        Me.BtnMenu60.Appearance = System.Windows.Forms.Appearance.Button
        Me.BtnMenu60.DisenabledImage = Nothing
        Me.BtnMenu60.FlatAppearance.BorderSize = 0
        Me.BtnMenu60.Location = New System.Drawing.Point(10, 8)
        Me.BtnMenu60.Name = "BtnMenu60"
        Me.BtnMenu60.NormalImage = Nothing
        Me.BtnMenu60.SelectImage = Nothing
        Me.BtnMenu60.Size = New System.Drawing.Size(250, 35)
        Me.BtnMenu60.TabIndex = 0
        Me.BtnMenu60.TabStop = True
        Me.BtnMenu60.Text = "1.情報修正"
        Me.BtnMenu60.UseVisualStyleBackColor = False
        '
        'PnlMenu70
        '
        Me.PnlMenu70.BackColor = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PnlMenu70.Controls.Add(Me.BtnMenu707)
        Me.PnlMenu70.Controls.Add(Me.BtnMenu706)
        Me.PnlMenu70.Controls.Add(Me.BtnMenu705)
        Me.PnlMenu70.Controls.Add(Me.BtnMenu704)
        Me.PnlMenu70.Controls.Add(Me.BtnMenu703)
        Me.PnlMenu70.Controls.Add(Me.BtnMenu702)
        Me.PnlMenu70.Controls.Add(Me.BtnMenu701)
        Me.PnlMenu70.Controls.Add(Me.BtnMenu700)
        Me.PnlMenu70.Location = New System.Drawing.Point(1588, 1)
        Me.PnlMenu70.Name = "PnlMenu70"
        Me.PnlMenu70.Size = New System.Drawing.Size(340, 336)
        Me.PnlMenu70.TabIndex = 12
        Me.PnlMenu70.Visible = False
        '
        'BtnMenu707
        '
        Me.BtnMenu707.BackColor = System.Drawing.Color.White
        Me.BtnMenu707.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu707.DisenabledImage = Nothing
        Me.BtnMenu707.Flat = False
        Me.BtnMenu707.FlatAppearance.BorderSize = 0
        Me.BtnMenu707.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu707.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu707.Location = New System.Drawing.Point(10, 295)
        Me.BtnMenu707.Name = "BtnMenu707"
        Me.BtnMenu707.NormalImage = Nothing
        Me.BtnMenu707.SelectImage = Nothing
        Me.BtnMenu707.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu707.TabIndex = 7
        Me.BtnMenu707.Text = "H.端末情報登録"
        Me.BtnMenu707.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu707.UseVisualStyleBackColor = False
        '
        'BtnMenu706
        '
        Me.BtnMenu706.BackColor = System.Drawing.Color.White
        Me.BtnMenu706.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu706.DisenabledImage = Nothing
        Me.BtnMenu706.Flat = False
        Me.BtnMenu706.FlatAppearance.BorderSize = 0
        Me.BtnMenu706.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu706.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu706.Location = New System.Drawing.Point(10, 254)
        Me.BtnMenu706.Name = "BtnMenu706"
        Me.BtnMenu706.NormalImage = Nothing
        Me.BtnMenu706.SelectImage = Nothing
        Me.BtnMenu706.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu706.TabIndex = 6
        Me.BtnMenu706.Text = "G.基本設定"
        Me.BtnMenu706.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu706.UseVisualStyleBackColor = False
        '
        'BtnMenu705
        '
        Me.BtnMenu705.BackColor = System.Drawing.Color.White
        Me.BtnMenu705.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu705.DisenabledImage = Nothing
        Me.BtnMenu705.Flat = False
        Me.BtnMenu705.FlatAppearance.BorderSize = 0
        Me.BtnMenu705.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu705.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu705.Location = New System.Drawing.Point(10, 213)
        Me.BtnMenu705.Name = "BtnMenu705"
        Me.BtnMenu705.NormalImage = Nothing
        Me.BtnMenu705.SelectImage = Nothing
        Me.BtnMenu705.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu705.TabIndex = 5
        Me.BtnMenu705.Text = "F.システム動作区分"
        Me.BtnMenu705.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu705.UseVisualStyleBackColor = False
        '
        'BtnMenu704
        '
        Me.BtnMenu704.BackColor = System.Drawing.Color.White
        Me.BtnMenu704.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu704.DisenabledImage = Nothing
        Me.BtnMenu704.Flat = False
        Me.BtnMenu704.FlatAppearance.BorderSize = 0
        Me.BtnMenu704.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu704.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu704.Location = New System.Drawing.Point(10, 172)
        Me.BtnMenu704.Name = "BtnMenu704"
        Me.BtnMenu704.NormalImage = Nothing
        Me.BtnMenu704.SelectImage = Nothing
        Me.BtnMenu704.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu704.TabIndex = 4
        Me.BtnMenu704.Text = "E.ユーザーとアカウントの設定"
        Me.BtnMenu704.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu704.UseVisualStyleBackColor = False
        '
        'BtnMenu703
        '
        Me.BtnMenu703.BackColor = System.Drawing.Color.White
        Me.BtnMenu703.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu703.DisenabledImage = Nothing
        Me.BtnMenu703.Flat = False
        Me.BtnMenu703.FlatAppearance.BorderSize = 0
        Me.BtnMenu703.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu703.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu703.Location = New System.Drawing.Point(10, 131)
        Me.BtnMenu703.Name = "BtnMenu703"
        Me.BtnMenu703.NormalImage = Nothing
        Me.BtnMenu703.SelectImage = Nothing
        Me.BtnMenu703.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu703.TabIndex = 3
        Me.BtnMenu703.Text = "D.受付画面制御設定"
        Me.BtnMenu703.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu703.UseVisualStyleBackColor = False
        '
        'BtnMenu702
        '
        Me.BtnMenu702.BackColor = System.Drawing.Color.White
        Me.BtnMenu702.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu702.DisenabledImage = Nothing
        Me.BtnMenu702.Flat = False
        Me.BtnMenu702.FlatAppearance.BorderSize = 0
        Me.BtnMenu702.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu702.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu702.Location = New System.Drawing.Point(10, 90)
        Me.BtnMenu702.Name = "BtnMenu702"
        Me.BtnMenu702.NormalImage = Nothing
        Me.BtnMenu702.SelectImage = Nothing
        Me.BtnMenu702.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu702.TabIndex = 2
        Me.BtnMenu702.Text = "C.メッセージ設定"
        Me.BtnMenu702.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu702.UseVisualStyleBackColor = False
        '
        'BtnMenu701
        '
        Me.BtnMenu701.BackColor = System.Drawing.Color.White
        Me.BtnMenu701.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu701.DisenabledImage = Nothing
        Me.BtnMenu701.Flat = False
        Me.BtnMenu701.FlatAppearance.BorderSize = 0
        Me.BtnMenu701.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu701.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu701.Location = New System.Drawing.Point(10, 49)
        Me.BtnMenu701.Name = "BtnMenu701"
        Me.BtnMenu701.NormalImage = Nothing
        Me.BtnMenu701.SelectImage = Nothing
        Me.BtnMenu701.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu701.TabIndex = 1
        Me.BtnMenu701.Text = "B.ラベル設定"
        Me.BtnMenu701.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu701.UseVisualStyleBackColor = False
        '
        'BtnMenu700
        '
        Me.BtnMenu700.BackColor = System.Drawing.Color.White
        Me.BtnMenu700.BackFocus = System.Drawing.Color.FromArgb(CType(CType(102, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnMenu700.DisenabledImage = Nothing
        Me.BtnMenu700.Flat = False
        Me.BtnMenu700.FlatAppearance.BorderSize = 0
        Me.BtnMenu700.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu700.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu700.Location = New System.Drawing.Point(10, 8)
        Me.BtnMenu700.Name = "BtnMenu700"
        Me.BtnMenu700.NormalImage = Nothing
        Me.BtnMenu700.SelectImage = Nothing
        Me.BtnMenu700.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu700.TabIndex = 0
        Me.BtnMenu700.Text = "A.バーコード設定"
        Me.BtnMenu700.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu700.UseVisualStyleBackColor = False
        '
        'PnlMenu60
        '
        Me.PnlMenu60.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlMenu60.Controls.Add(Me.BtnMenu603)
        Me.PnlMenu60.Controls.Add(Me.BtnMenu602)
        Me.PnlMenu60.Controls.Add(Me.BtnMenu601)
        Me.PnlMenu60.Controls.Add(Me.BtnMenu600)
        Me.PnlMenu60.Location = New System.Drawing.Point(560, 182)
        Me.PnlMenu60.Name = "PnlMenu60"
        Me.PnlMenu60.Size = New System.Drawing.Size(340, 175)
        Me.PnlMenu60.TabIndex = 8
        Me.PnlMenu60.Visible = False
        '
        'BtnMenu603
        '
        Me.BtnMenu603.BackColor = System.Drawing.Color.White
        Me.BtnMenu603.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu603.DisenabledImage = Nothing
        Me.BtnMenu603.Flat = False
        Me.BtnMenu603.FlatAppearance.BorderSize = 0
        Me.BtnMenu603.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu603.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu603.Location = New System.Drawing.Point(10, 131)
        Me.BtnMenu603.Name = "BtnMenu603"
        Me.BtnMenu603.NormalImage = Nothing
        Me.BtnMenu603.SelectImage = Nothing
        Me.BtnMenu603.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu603.TabIndex = 3
        Me.BtnMenu603.Text = "D.４か月抹消一括登録"
        Me.BtnMenu603.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu603.UseVisualStyleBackColor = False
        '
        'BtnMenu602
        '
        Me.BtnMenu602.BackColor = System.Drawing.Color.White
        Me.BtnMenu602.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu602.DisenabledImage = Nothing
        Me.BtnMenu602.Flat = False
        Me.BtnMenu602.FlatAppearance.BorderSize = 0
        Me.BtnMenu602.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu602.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu602.Location = New System.Drawing.Point(10, 90)
        Me.BtnMenu602.Name = "BtnMenu602"
        Me.BtnMenu602.NormalImage = Nothing
        Me.BtnMenu602.SelectImage = Nothing
        Me.BtnMenu602.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu602.TabIndex = 2
        Me.BtnMenu602.Text = "C.二重登録一括登録"
        Me.BtnMenu602.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu602.UseVisualStyleBackColor = False
        '
        'BtnMenu601
        '
        Me.BtnMenu601.BackColor = System.Drawing.Color.White
        Me.BtnMenu601.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu601.DisenabledImage = Nothing
        Me.BtnMenu601.Flat = False
        Me.BtnMenu601.FlatAppearance.BorderSize = 0
        Me.BtnMenu601.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu601.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu601.Location = New System.Drawing.Point(10, 49)
        Me.BtnMenu601.Name = "BtnMenu601"
        Me.BtnMenu601.NormalImage = Nothing
        Me.BtnMenu601.SelectImage = Nothing
        Me.BtnMenu601.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu601.TabIndex = 1
        Me.BtnMenu601.Text = "B.個人情報メンテナンス"
        Me.BtnMenu601.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu601.UseVisualStyleBackColor = False
        '
        'BtnMenu600
        '
        Me.BtnMenu600.BackColor = System.Drawing.Color.White
        Me.BtnMenu600.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu600.DisenabledImage = Nothing
        Me.BtnMenu600.Flat = False
        Me.BtnMenu600.FlatAppearance.BorderSize = 0
        Me.BtnMenu600.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu600.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu600.Location = New System.Drawing.Point(10, 8)
        Me.BtnMenu600.Name = "BtnMenu600"
        Me.BtnMenu600.NormalImage = Nothing
        Me.BtnMenu600.SelectImage = Nothing
        Me.BtnMenu600.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu600.TabIndex = 0
        Me.BtnMenu600.Text = "A.投票情報メンテナンス"
        Me.BtnMenu600.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu600.UseVisualStyleBackColor = False
        '
        'PnlMenu61
        '
        Me.PnlMenu61.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlMenu61.Controls.Add(Me.BtnMenu613)
        Me.PnlMenu61.Controls.Add(Me.BtnMenu612)
        Me.PnlMenu61.Controls.Add(Me.BtnMenu611)
        Me.PnlMenu61.Controls.Add(Me.BtnMenu610)
        Me.PnlMenu61.Location = New System.Drawing.Point(560, 363)
        Me.PnlMenu61.Name = "PnlMenu61"
        Me.PnlMenu61.Size = New System.Drawing.Size(340, 175)
        Me.PnlMenu61.TabIndex = 9
        Me.PnlMenu61.Visible = False
        '
        'BtnMenu613
        '
        Me.BtnMenu613.BackColor = System.Drawing.Color.White
        Me.BtnMenu613.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu613.DisenabledImage = Nothing
        Me.BtnMenu613.Flat = False
        Me.BtnMenu613.FlatAppearance.BorderSize = 0
        Me.BtnMenu613.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu613.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu613.Location = New System.Drawing.Point(10, 131)
        Me.BtnMenu613.Name = "BtnMenu613"
        Me.BtnMenu613.NormalImage = Nothing
        Me.BtnMenu613.SelectImage = Nothing
        Me.BtnMenu613.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu613.TabIndex = 3
        Me.BtnMenu613.Text = "D.病院・施設登録"
        Me.BtnMenu613.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu613.UseVisualStyleBackColor = False
        '
        'BtnMenu612
        '
        Me.BtnMenu612.BackColor = System.Drawing.Color.White
        Me.BtnMenu612.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu612.DisenabledImage = Nothing
        Me.BtnMenu612.Flat = False
        Me.BtnMenu612.FlatAppearance.BorderSize = 0
        Me.BtnMenu612.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu612.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu612.Location = New System.Drawing.Point(10, 90)
        Me.BtnMenu612.Name = "BtnMenu612"
        Me.BtnMenu612.NormalImage = Nothing
        Me.BtnMenu612.SelectImage = Nothing
        Me.BtnMenu612.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu612.TabIndex = 2
        Me.BtnMenu612.Text = "C.多目的"
        Me.BtnMenu612.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu612.UseVisualStyleBackColor = False
        '
        'BtnMenu611
        '
        Me.BtnMenu611.BackColor = System.Drawing.Color.White
        Me.BtnMenu611.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu611.DisenabledImage = Nothing
        Me.BtnMenu611.Flat = False
        Me.BtnMenu611.FlatAppearance.BorderSize = 0
        Me.BtnMenu611.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu611.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu611.Location = New System.Drawing.Point(10, 49)
        Me.BtnMenu611.Name = "BtnMenu611"
        Me.BtnMenu611.NormalImage = Nothing
        Me.BtnMenu611.SelectImage = Nothing
        Me.BtnMenu611.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu611.TabIndex = 1
        Me.BtnMenu611.Text = "B.管轄区設定"
        Me.BtnMenu611.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu611.UseVisualStyleBackColor = False
        '
        'BtnMenu610
        '
        Me.BtnMenu610.BackColor = System.Drawing.Color.White
        Me.BtnMenu610.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu610.DisenabledImage = Nothing
        Me.BtnMenu610.Flat = False
        Me.BtnMenu610.FlatAppearance.BorderSize = 0
        Me.BtnMenu610.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu610.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu610.Location = New System.Drawing.Point(10, 8)
        Me.BtnMenu610.Name = "BtnMenu610"
        Me.BtnMenu610.NormalImage = Nothing
        Me.BtnMenu610.SelectImage = Nothing
        Me.BtnMenu610.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu610.TabIndex = 0
        Me.BtnMenu610.Text = "A.選挙登録"
        Me.BtnMenu610.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu610.UseVisualStyleBackColor = False
        '
        'PnlMenu62
        '
        Me.PnlMenu62.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlMenu62.Controls.Add(Me.BtnMenu624)
        Me.PnlMenu62.Controls.Add(Me.BtnMenu623)
        Me.PnlMenu62.Controls.Add(Me.BtnMenu622)
        Me.PnlMenu62.Controls.Add(Me.BtnMenu621)
        Me.PnlMenu62.Controls.Add(Me.BtnMenu620)
        Me.PnlMenu62.Location = New System.Drawing.Point(906, 182)
        Me.PnlMenu62.Name = "PnlMenu62"
        Me.PnlMenu62.Size = New System.Drawing.Size(340, 215)
        Me.PnlMenu62.TabIndex = 10
        Me.PnlMenu62.Visible = False
        '
        'BtnMenu624
        '
        Me.BtnMenu624.BackColor = System.Drawing.Color.White
        Me.BtnMenu624.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu624.DisenabledImage = Nothing
        Me.BtnMenu624.Flat = False
        Me.BtnMenu624.FlatAppearance.BorderSize = 0
        Me.BtnMenu624.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu624.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu624.Location = New System.Drawing.Point(10, 172)
        Me.BtnMenu624.Name = "BtnMenu624"
        Me.BtnMenu624.NormalImage = Nothing
        Me.BtnMenu624.SelectImage = Nothing
        Me.BtnMenu624.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu624.TabIndex = 4
        Me.BtnMenu624.Text = "E.当日用合算処理"
        Me.BtnMenu624.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu624.UseVisualStyleBackColor = False
        '
        'BtnMenu623
        '
        Me.BtnMenu623.BackColor = System.Drawing.Color.White
        Me.BtnMenu623.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu623.DisenabledImage = Nothing
        Me.BtnMenu623.Flat = False
        Me.BtnMenu623.FlatAppearance.BorderSize = 0
        Me.BtnMenu623.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu623.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu623.Location = New System.Drawing.Point(10, 131)
        Me.BtnMenu623.Name = "BtnMenu623"
        Me.BtnMenu623.NormalImage = Nothing
        Me.BtnMenu623.SelectImage = Nothing
        Me.BtnMenu623.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu623.TabIndex = 3
        Me.BtnMenu623.Text = "D.当日用分割処理"
        Me.BtnMenu623.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu623.UseVisualStyleBackColor = False
        '
        'BtnMenu622
        '
        Me.BtnMenu622.BackColor = System.Drawing.Color.White
        Me.BtnMenu622.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu622.DisenabledImage = Nothing
        Me.BtnMenu622.Flat = False
        Me.BtnMenu622.FlatAppearance.BorderSize = 0
        Me.BtnMenu622.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu622.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu622.Location = New System.Drawing.Point(10, 90)
        Me.BtnMenu622.Name = "BtnMenu622"
        Me.BtnMenu622.NormalImage = Nothing
        Me.BtnMenu622.SelectImage = Nothing
        Me.BtnMenu622.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu622.TabIndex = 2
        Me.BtnMenu622.Text = "C.ホスト転送"
        Me.BtnMenu622.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu622.UseVisualStyleBackColor = False
        '
        'BtnMenu621
        '
        Me.BtnMenu621.BackColor = System.Drawing.Color.White
        Me.BtnMenu621.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu621.DisenabledImage = Nothing
        Me.BtnMenu621.Flat = False
        Me.BtnMenu621.FlatAppearance.BorderSize = 0
        Me.BtnMenu621.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu621.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu621.Location = New System.Drawing.Point(10, 49)
        Me.BtnMenu621.Name = "BtnMenu621"
        Me.BtnMenu621.NormalImage = Nothing
        Me.BtnMenu621.SelectImage = Nothing
        Me.BtnMenu621.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu621.TabIndex = 1
        Me.BtnMenu621.Text = "B.異動データ取込"
        Me.BtnMenu621.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu621.UseVisualStyleBackColor = False
        '
        'BtnMenu620
        '
        Me.BtnMenu620.BackColor = System.Drawing.Color.White
        Me.BtnMenu620.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu620.DisenabledImage = Nothing
        Me.BtnMenu620.Flat = False
        Me.BtnMenu620.FlatAppearance.BorderSize = 0
        Me.BtnMenu620.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu620.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu620.Location = New System.Drawing.Point(10, 8)
        Me.BtnMenu620.Name = "BtnMenu620"
        Me.BtnMenu620.NormalImage = Nothing
        Me.BtnMenu620.SelectImage = Nothing
        Me.BtnMenu620.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu620.TabIndex = 0
        Me.BtnMenu620.Text = "A.名簿データ取込"
        Me.BtnMenu620.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu620.UseVisualStyleBackColor = False
        '
        'PnlMenu63
        '
        Me.PnlMenu63.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PnlMenu63.Controls.Add(Me.BtnMenu633)
        Me.PnlMenu63.Controls.Add(Me.BtnMenu632)
        Me.PnlMenu63.Controls.Add(Me.BtnMenu631)
        Me.PnlMenu63.Controls.Add(Me.BtnMenu630)
        Me.PnlMenu63.Location = New System.Drawing.Point(906, 399)
        Me.PnlMenu63.Name = "PnlMenu63"
        Me.PnlMenu63.Size = New System.Drawing.Size(340, 175)
        Me.PnlMenu63.TabIndex = 11
        Me.PnlMenu63.Visible = False
        '
        'BtnMenu633
        '
        Me.BtnMenu633.BackColor = System.Drawing.Color.White
        Me.BtnMenu633.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu633.DisenabledImage = Nothing
        Me.BtnMenu633.Flat = False
        Me.BtnMenu633.FlatAppearance.BorderSize = 0
        Me.BtnMenu633.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu633.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu633.Location = New System.Drawing.Point(10, 131)
        Me.BtnMenu633.Name = "BtnMenu633"
        Me.BtnMenu633.NormalImage = Nothing
        Me.BtnMenu633.SelectImage = Nothing
        Me.BtnMenu633.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu633.TabIndex = 3
        Me.BtnMenu633.Text = "D.汎用データ入替処理"
        Me.BtnMenu633.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu633.UseVisualStyleBackColor = False
        '
        'BtnMenu632
        '
        Me.BtnMenu632.BackColor = System.Drawing.Color.White
        Me.BtnMenu632.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu632.DisenabledImage = Nothing
        Me.BtnMenu632.Flat = False
        Me.BtnMenu632.FlatAppearance.BorderSize = 0
        Me.BtnMenu632.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu632.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu632.Location = New System.Drawing.Point(10, 90)
        Me.BtnMenu632.Name = "BtnMenu632"
        Me.BtnMenu632.NormalImage = Nothing
        Me.BtnMenu632.SelectImage = Nothing
        Me.BtnMenu632.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu632.TabIndex = 2
        Me.BtnMenu632.Text = "C.初期化"
        Me.BtnMenu632.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu632.UseVisualStyleBackColor = False
        '
        'BtnMenu631
        '
        Me.BtnMenu631.BackColor = System.Drawing.Color.White
        Me.BtnMenu631.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu631.DisenabledImage = Nothing
        Me.BtnMenu631.Flat = False
        Me.BtnMenu631.FlatAppearance.BorderSize = 0
        Me.BtnMenu631.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu631.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu631.Location = New System.Drawing.Point(10, 49)
        Me.BtnMenu631.Name = "BtnMenu631"
        Me.BtnMenu631.NormalImage = Nothing
        Me.BtnMenu631.SelectImage = Nothing
        Me.BtnMenu631.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu631.TabIndex = 1
        Me.BtnMenu631.Text = "B.リストア"
        Me.BtnMenu631.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu631.UseVisualStyleBackColor = False
        '
        'BtnMenu630
        '
        Me.BtnMenu630.BackColor = System.Drawing.Color.White
        Me.BtnMenu630.BackFocus = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BtnMenu630.DisenabledImage = Nothing
        Me.BtnMenu630.Flat = False
        Me.BtnMenu630.FlatAppearance.BorderSize = 0
        Me.BtnMenu630.ForeColor = System.Drawing.Color.Black
        Me.BtnMenu630.ForeFocusColor = System.Drawing.Color.Yellow
        Me.BtnMenu630.Location = New System.Drawing.Point(10, 8)
        Me.BtnMenu630.Name = "BtnMenu630"
        Me.BtnMenu630.NormalImage = Nothing
        Me.BtnMenu630.SelectImage = Nothing
        Me.BtnMenu630.Size = New System.Drawing.Size(320, 35)
        Me.BtnMenu630.TabIndex = 0
        Me.BtnMenu630.Text = "A.バックアップ"
        Me.BtnMenu630.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnMenu630.UseVisualStyleBackColor = False
        '
        'Menu
        '
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1290, 615)
        Me.Controls.Add(Me.PnlMenu63)
        Me.Controls.Add(Me.PnlMenu62)
        Me.Controls.Add(Me.PnlMenu61)
        Me.Controls.Add(Me.PnlMenu60)
        Me.Controls.Add(Me.PnlMenu70)
        Me.Controls.Add(Me.PnlMenu6)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Menu"
        Me.Controls.SetChildIndex(Me.PnlMenu, 0)
        Me.Controls.SetChildIndex(Me.PnlMenu6, 0)
        Me.Controls.SetChildIndex(Me.PnlMenu70, 0)
        Me.Controls.SetChildIndex(Me.PnlMenu60, 0)
        Me.Controls.SetChildIndex(Me.PnlMenu61, 0)
        Me.Controls.SetChildIndex(Me.PnlControl, 0)
        Me.Controls.SetChildIndex(Me.PnlMenu62, 0)
        Me.Controls.SetChildIndex(Me.PnlMenu63, 0)
        Me.PnlMenu.ResumeLayout(False)
        Me.PnlMenu6.ResumeLayout(False)
        Me.PnlMenu70.ResumeLayout(False)
        Me.PnlMenu60.ResumeLayout(False)
        Me.PnlMenu61.ResumeLayout(False)
        Me.PnlMenu62.ResumeLayout(False)
        Me.PnlMenu63.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnMenu5 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu6 As Mirenia.ControlToggleMenu
    Friend WithEvents BtnMenu8 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu7 As Mirenia.ControlToggleMenu
    Friend WithEvents PnlMenu6 As System.Windows.Forms.Panel
    Friend WithEvents BtnMenu63 As Mirenia.ControlToggleMenu
    Friend WithEvents BtnMenu62 As Mirenia.ControlToggleMenu
    Friend WithEvents BtnMenu61 As Mirenia.ControlToggleMenu
    Friend WithEvents BtnMenu60 As Mirenia.ControlToggleMenu
    Friend WithEvents PnlMenu70 As System.Windows.Forms.Panel
    Friend WithEvents PnlMenu60 As System.Windows.Forms.Panel
    Friend WithEvents PnlMenu61 As System.Windows.Forms.Panel
    Friend WithEvents PnlMenu62 As System.Windows.Forms.Panel
    Friend WithEvents PnlMenu63 As System.Windows.Forms.Panel
    Friend WithEvents BtnMenu603 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu602 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu601 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu600 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu610 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu613 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu612 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu611 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu622 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu621 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu620 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu630 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu633 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu632 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu631 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu706 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu705 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu704 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu703 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu702 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu701 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu700 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu707 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu623 As Mirenia.ControlButtonMenu
    Friend WithEvents BtnMenu624 As Mirenia.ControlButtonMenu
End Class
