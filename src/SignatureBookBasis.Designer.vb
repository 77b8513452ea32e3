<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 署名簿_Basis
    Inherits Mirenia.FormBasisAccept

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(署名簿_Basis))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DGVSign = New Mirenia.ControlDataGridView()
        Me.PnlPersonal.SuspendLayout()
        Me.PnlNumber.SuspendLayout()
        Me.PnlDetails.SuspendLayout()
        Me.PnlAccept.SuspendLayout()
        Me.PnlTitle.SuspendLayout()
        CType(Me.DGVSign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnSearch
        '
        Me.BtnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnSearch.BackFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnSearch.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.UseKeyFocusEnter = True
        Me.BtnSearch.UseKeyFocusTab = False
        '
        'TxtSexCode
        '
        Me.TxtSexCode.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtSexCode.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtSexCode.Location = New System.Drawing.Point(388, 37)
        Me.TxtSexCode.Text = ""
        Me.TxtSexCode.UseKeyFocusEnter = True
        Me.TxtSexCode.UseKeyFocusTab = False
        '
        'TxtLineNum
        '
        Me.TxtLineNum.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtLineNum.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtLineNum.Location = New System.Drawing.Point(292, 37)
        Me.TxtLineNum.Text = ""
        Me.TxtLineNum.UseKeyFocusEnter = True
        Me.TxtLineNum.UseKeyFocusTab = False
        '
        'TxtPageNum
        '
        Me.TxtPageNum.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtPageNum.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtPageNum.Location = New System.Drawing.Point(196, 37)
        Me.TxtPageNum.Text = ""
        Me.TxtPageNum.UseKeyFocusEnter = True
        Me.TxtPageNum.UseKeyFocusTab = False
        '
        'TxtBookNum
        '
        Me.TxtBookNum.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtBookNum.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtBookNum.Text = ""
        Me.TxtBookNum.UseKeyFocusEnter = True
        Me.TxtBookNum.UseKeyFocusTab = False
        '
        'TxtPollsCode
        '
        Me.TxtPollsCode.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtPollsCode.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtPollsCode.Text = ""
        Me.TxtPollsCode.UseKeyFocusEnter = True
        Me.TxtPollsCode.UseKeyFocusTab = False
        '
        'LstTicketState
        '
        Me.LstTicketState.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.LstTicketState.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.LstTicketState.Size = New System.Drawing.Size(296, 47)
        Me.LstTicketState.UseKeyFocusEnter = True
        Me.LstTicketState.UseKeyFocusTab = False
        Me.LstTicketState.Visible = False
        '
        'LstChangeState
        '
        Me.LstChangeState.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 11.25!)
        Me.LstChangeState.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        Me.LstChangeState.SelectionForeColor = System.Drawing.Color.Black
        Me.LstChangeState.Size = New System.Drawing.Size(296, 137)
        Me.LstChangeState.UseKeyFocusEnter = True
        Me.LstChangeState.UseKeyFocusTab = False
        '
        'LblSexCode
        '
        Me.LblSexCode.Font = New System.Drawing.Font("MS UI Gothic", 14.0!)
        Me.LblSexCode.Location = New System.Drawing.Point(415, 4)
        Me.LblSexCode.Size = New System.Drawing.Size(53, 30)
        '
        'LblExeDayID
        '
        Me.LblExeDayID.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.LblExeDayID.Location = New System.Drawing.Point(501, 4)
        Me.LblExeDayID.Size = New System.Drawing.Size(63, 30)
        Me.LblExeDayID.Text = "その他"
        '
        'LblLineNum
        '
        Me.LblLineNum.Font = New System.Drawing.Font("MS UI Gothic", 14.0!)
        Me.LblLineNum.Location = New System.Drawing.Point(319, 4)
        Me.LblLineNum.Size = New System.Drawing.Size(63, 30)
        Me.LblLineNum.Text = "行"
        '
        'LblPageNum
        '
        Me.LblPageNum.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.LblPageNum.Location = New System.Drawing.Point(223, 4)
        Me.LblPageNum.Size = New System.Drawing.Size(63, 30)
        Me.LblPageNum.Text = "ページ"
        '
        'LblBookNum
        '
        Me.LblBookNum.Font = New System.Drawing.Font("MS UI Gothic", 14.0!)
        Me.LblBookNum.Location = New System.Drawing.Point(127, 4)
        Me.LblBookNum.Size = New System.Drawing.Size(63, 30)
        '
        'LblIcoPollsCode
        '
        Me.LblIcoPollsCode.Image = CType(resources.GetObject("LblIcoPollsCode.Image"), System.Drawing.Image)
        Me.LblIcoPollsCode.Location = New System.Drawing.Point(4, 5)
        Me.LblIcoPollsCode.Size = New System.Drawing.Size(27, 29)
        '
        'PnlDetails
        '
        Me.PnlDetails.Size = New System.Drawing.Size(306, 276)
        '
        'LblAttribute
        '
        Me.LblAttribute.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblAttribute.Text = ""
        Me.LblAttribute.Visible = False
        '
        'LblHAttribute
        '
        Me.LblHAttribute.Visible = False
        '
        'LblHTicketState
        '
        Me.LblHTicketState.Visible = False
        '
        'BtnFamily
        '
        Me.BtnFamily.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.BtnFamily.BackFocus = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.BtnFamily.ForeColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.BtnFamily.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnFamily.Image = CType(resources.GetObject("BtnFamily.Image"), System.Drawing.Image)
        Me.BtnFamily.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BtnFamily.Location = New System.Drawing.Point(211, 3)
        Me.BtnFamily.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BtnFamily.UseKeyFocusEnter = True
        Me.BtnFamily.UseKeyFocusTab = False
        Me.BtnFamily.UseVisualStyleBackColor = False
        '
        'FunctionButtons
        '
        Me.FunctionButtons.Location = New System.Drawing.Point(10, 576)
        Me.FunctionButtons.ThemaColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FunctionButtons.ThemaForeColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(1, Byte), Integer))
        '
        'LblPollsCode
        '
        Me.LblPollsCode.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.LblPollsCode.Location = New System.Drawing.Point(31, 4)
        Me.LblPollsCode.Size = New System.Drawing.Size(63, 30)
        '
        'LblIcoBookNum
        '
        Me.LblIcoBookNum.Image = CType(resources.GetObject("LblIcoBookNum.Image"), System.Drawing.Image)
        Me.LblIcoBookNum.Location = New System.Drawing.Point(100, 7)
        Me.LblIcoBookNum.Size = New System.Drawing.Size(27, 27)
        '
        'LblIcoPageNum
        '
        Me.LblIcoPageNum.Image = CType(resources.GetObject("LblIcoPageNum.Image"), System.Drawing.Image)
        Me.LblIcoPageNum.Location = New System.Drawing.Point(196, 14)
        Me.LblIcoPageNum.Size = New System.Drawing.Size(27, 20)
        '
        'LblIcoLineNum
        '
        Me.LblIcoLineNum.Image = CType(resources.GetObject("LblIcoLineNum.Image"), System.Drawing.Image)
        Me.LblIcoLineNum.Location = New System.Drawing.Point(292, 5)
        Me.LblIcoLineNum.Size = New System.Drawing.Size(27, 29)
        '
        'LblIcoSexCode
        '
        Me.LblIcoSexCode.Image = CType(resources.GetObject("LblIcoSexCode.Image"), System.Drawing.Image)
        Me.LblIcoSexCode.Location = New System.Drawing.Point(388, 6)
        Me.LblIcoSexCode.Size = New System.Drawing.Size(27, 28)
        '
        'LblIcoExeDayID
        '
        Me.LblIcoExeDayID.Image = CType(resources.GetObject("LblIcoExeDayID.Image"), System.Drawing.Image)
        Me.LblIcoExeDayID.Location = New System.Drawing.Point(474, 21)
        Me.LblIcoExeDayID.Size = New System.Drawing.Size(27, 13)
        '
        'BtnElectionListNarrow
        '
        Me.BtnElectionListNarrow.Location = New System.Drawing.Point(874, 338)
        Me.BtnElectionListNarrow.Size = New System.Drawing.Size(22, 232)
        Me.BtnElectionListNarrow.UseKeyFocusEnter = True
        Me.BtnElectionListNarrow.UseKeyFocusTab = False
        '
        'BtnAccept
        '
        Me.BtnAccept.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnAccept.BackFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnAccept.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.BtnAccept.Image = CType(resources.GetObject("BtnAccept.Image"), System.Drawing.Image)
        Me.BtnAccept.Location = New System.Drawing.Point(200, 128)
        Me.BtnAccept.Text = "登録"
        Me.BtnAccept.UseKeyFocusEnter = True
        Me.BtnAccept.UseKeyFocusTab = False
        '
        'BtnElectionListWide
        '
        Me.BtnElectionListWide.Location = New System.Drawing.Point(566, 338)
        Me.BtnElectionListWide.Size = New System.Drawing.Size(22, 232)
        Me.BtnElectionListWide.UseKeyFocusEnter = True
        Me.BtnElectionListWide.UseKeyFocusTab = False
        '
        'PnlAccept
        '
        Me.PnlAccept.Location = New System.Drawing.Point(596, 338)
        Me.PnlAccept.Size = New System.Drawing.Size(300, 232)
        '
        'TxtBirthday
        '
        Me.TxtBirthday.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtBirthday.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtBirthday.Text = ""
        Me.TxtBirthday.UseKeyFocusEnter = True
        Me.TxtBirthday.UseKeyFocusTab = False
        '
        'TxtNameKana
        '
        Me.TxtNameKana.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtNameKana.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtNameKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TxtNameKana.ImeModeFixed = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.TxtNameKana.PermitChars = " ｱｲｳｴｵｶｷｸｹｺｻｼｽｾｿﾀﾁﾂﾃﾄﾅﾆﾇﾈﾉﾊﾋﾌﾍﾎﾏﾐﾑﾒﾓﾗﾘﾙﾚﾛﾔﾕﾖﾜｦﾝｧｨｩｪｫｬｭｮｯｰﾟﾞ0123" & _
            "456789０１２３４５６７８９"
        Me.TxtNameKana.Text = ""
        Me.TxtNameKana.UseKeyFocusEnter = True
        Me.TxtNameKana.UseKeyFocusTab = False
        '
        'LblAddress2
        '
        Me.LblAddress2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!)
        Me.LblAddress2.Tag = ""
        Me.LblAddress2.Text = ""
        '
        'LblAddress1
        '
        Me.LblAddress1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!)
        Me.LblAddress1.Tag = ""
        Me.LblAddress1.Text = ""
        '
        'LblSex
        '
        Me.LblSex.Text = ""
        '
        'LblAge
        '
        Me.LblAge.Text = ""
        '
        'LblNameKanji
        '
        Me.LblNameKanji.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 21.75!)
        Me.LblNameKanji.Text = ""
        '
        'LblPollsName
        '
        Me.LblPollsName.Size = New System.Drawing.Size(478, 27)
        Me.LblPollsName.Text = ""
        '
        'LblHomeDeputy
        '
        Me.LblHomeDeputy.Text = ""
        '
        'PnlTitle
        '
        Me.PnlTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.PnlTitle.Size = New System.Drawing.Size(902, 50)
        '
        'LblMachinePutPlace
        '
        Me.LblMachinePutPlace.Location = New System.Drawing.Point(499, 25)
        Me.LblMachinePutPlace.Text = ""
        '
        'LblNow
        '
        Me.LblNow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(99, Byte), Integer))
        Me.LblNow.Location = New System.Drawing.Point(499, 1)
        Me.LblNow.Text = "令和4年4月11日 19:50"
        '
        'LblCountingName
        '
        Me.LblCountingName.Text = ""
        '
        'LblTownName
        '
        Me.LblTownName.Text = ""
        '
        'TxtExeDayID
        '
        Me.TxtExeDayID.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtExeDayID.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtExeDayID.Location = New System.Drawing.Point(474, 37)
        Me.TxtExeDayID.StopEnterBeep = False
        Me.TxtExeDayID.Text = ""
        Me.TxtExeDayID.UseKeyFocusEnter = True
        Me.TxtExeDayID.UseKeyFocusTab = False
        '
        'TxtExecuteDay
        '
        Me.TxtExecuteDay.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtExecuteDay.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtExecuteDay.Text = ""
        Me.TxtExecuteDay.UseKeyFocusEnter = True
        Me.TxtExecuteDay.UseKeyFocusTab = False
        '
        'TxtNameKanji
        '
        Me.TxtNameKanji.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtNameKanji.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 21.75!)
        Me.TxtNameKanji.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtNameKanji.Location = New System.Drawing.Point(88, 70)
        Me.TxtNameKanji.Size = New System.Drawing.Size(399, 38)
        Me.TxtNameKanji.UseKeyFocusEnter = True
        Me.TxtNameKanji.UseKeyFocusTab = False
        '
        'TxtSexName
        '
        Me.TxtSexName.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtSexName.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtSexName.Location = New System.Drawing.Point(428, 111)
        Me.TxtSexName.Size = New System.Drawing.Size(59, 28)
        Me.TxtSexName.UseKeyFocusEnter = True
        Me.TxtSexName.UseKeyFocusTab = False
        '
        'TxtAddress1
        '
        Me.TxtAddress1.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtAddress1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!)
        Me.TxtAddress1.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtAddress1.Location = New System.Drawing.Point(88, 142)
        Me.TxtAddress1.Size = New System.Drawing.Size(478, 27)
        Me.TxtAddress1.Tag = ""
        Me.TxtAddress1.UseKeyFocusEnter = True
        Me.TxtAddress1.UseKeyFocusTab = False
        '
        'TxtAddress2
        '
        Me.TxtAddress2.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtAddress2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 14.25!)
        Me.TxtAddress2.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtAddress2.Location = New System.Drawing.Point(88, 168)
        Me.TxtAddress2.Size = New System.Drawing.Size(478, 27)
        Me.TxtAddress2.Tag = ""
        Me.TxtAddress2.UseKeyFocusEnter = True
        Me.TxtAddress2.UseKeyFocusTab = False
        '
        'LblPrinter
        '
        Me.LblPrinter.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.LblPrinter.Location = New System.Drawing.Point(781, 629)
        Me.LblPrinter.Text = ""
        '
        'LblVoterEnabled
        '
        Me.LblVoterEnabled.Location = New System.Drawing.Point(884, 629)
        '
        'LblStateBar
        '
        Me.LblStateBar.Location = New System.Drawing.Point(184, 629)
        Me.LblStateBar.Size = New System.Drawing.Size(590, 22)
        '
        'TxtPersonNumber
        '
        Me.TxtPersonNumber.BackFocusColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TxtPersonNumber.ForeFocusColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.TxtPersonNumber.Location = New System.Drawing.Point(72, 630)
        Me.TxtPersonNumber.MaxLength = 100
        Me.TxtPersonNumber.PermitChars = "0123456789"
        Me.TxtPersonNumber.ReadOnly = False
        Me.TxtPersonNumber.TabStop = True
        Me.TxtPersonNumber.Text = ""
        Me.TxtPersonNumber.UseKeyFocusEnter = True
        Me.TxtPersonNumber.UseKeyFocusTab = False
        '
        'TxtFamilyBarcode
        '
        Me.TxtFamilyBarcode.Location = New System.Drawing.Point(72, 630)
        Me.TxtFamilyBarcode.UseKeyFocusEnter = True
        Me.TxtFamilyBarcode.UseKeyFocusTab = False
        '
        'LblFamilyBarcode
        '
        Me.LblFamilyBarcode.Location = New System.Drawing.Point(7, 633)
        '
        'LblHPersonNumber
        '
        Me.LblHPersonNumber.Location = New System.Drawing.Point(7, 633)
        '
        'DGVSign
        '
        Me.DGVSign.AllowUserToAddRows = False
        Me.DGVSign.AllowUserToDeleteRows = False
        Me.DGVSign.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.DGVSign.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVSign.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVSign.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVSign.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGVSign.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DGVSign.GridColor = System.Drawing.Color.Gray
        Me.DGVSign.Location = New System.Drawing.Point(10, 338)
        Me.DGVSign.MultiSelect = False
        Me.DGVSign.Name = "DGVSign"
        Me.DGVSign.RowTemplate.Height = 21
        Me.DGVSign.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DGVSign.Size = New System.Drawing.Size(31, 224)
        Me.DGVSign.TabIndex = 2
        '
        '署名簿_Basis
        '
        Me.ClientSize = New System.Drawing.Size(900, 650)
        Me.Controls.Add(Me.DGVSign)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "署名簿_Basis"
        Me.State = Mirenia.FormAcceptStateKind.INITIALIZE_ERROR
        Me.TextCtrlF01 = "再検索"
        Me.TextCtrlF03 = "カナ氏名\nクリア"
        Me.TextCtrlF04 = "生年月日\nクリア"
        Me.TextF01 = "検索"
        Me.TextF03 = "カナ氏名\nクリア"
        Me.TextF04 = "生年月日\nクリア"
        Me.TextFocusBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.TextFocusForeColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(46, Byte), Integer), CType(CType(3, Byte), Integer))
        Me.ThemaColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThemaFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThemaForeStrongColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.ThemaSubBackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(49, Byte), Integer))
        Me.ThemaSubFocusColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(191, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ThemaSubForeColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(24, Byte), Integer), CType(CType(1, Byte), Integer))
        Me.Controls.SetChildIndex(Me.LblHPersonNumber, 0)
        Me.Controls.SetChildIndex(Me.LblStateBar, 0)
        Me.Controls.SetChildIndex(Me.TxtFamilyBarcode, 0)
        Me.Controls.SetChildIndex(Me.LblFamilyBarcode, 0)
        Me.Controls.SetChildIndex(Me.TxtPersonNumber, 0)
        Me.Controls.SetChildIndex(Me.FunctionButtons, 0)
        Me.Controls.SetChildIndex(Me.PnlTitle, 0)
        Me.Controls.SetChildIndex(Me.BtnElectionListWide, 0)
        Me.Controls.SetChildIndex(Me.PnlPersonal, 0)
        Me.Controls.SetChildIndex(Me.PnlNumber, 0)
        Me.Controls.SetChildIndex(Me.PnlDetails, 0)
        Me.Controls.SetChildIndex(Me.PnlAccept, 0)
        Me.Controls.SetChildIndex(Me.LblPrinter, 0)
        Me.Controls.SetChildIndex(Me.LblVoterEnabled, 0)
        Me.Controls.SetChildIndex(Me.BtnElectionListNarrow, 0)
        Me.Controls.SetChildIndex(Me.DGVSign, 0)
        Me.PnlPersonal.ResumeLayout(False)
        Me.PnlPersonal.PerformLayout()
        Me.PnlNumber.ResumeLayout(False)
        Me.PnlNumber.PerformLayout()
        Me.PnlDetails.ResumeLayout(False)
        Me.PnlDetails.PerformLayout()
        Me.PnlAccept.ResumeLayout(False)
        Me.PnlTitle.ResumeLayout(False)
        Me.PnlTitle.PerformLayout()
        CType(Me.DGVSign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGVSign As Mirenia.ControlDataGridView

End Class
