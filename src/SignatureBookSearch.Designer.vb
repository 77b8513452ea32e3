<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class 署名簿_検索登録
    Inherits Mirenia.署名簿_Basis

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(署名簿_検索登録))
        Me.PnlPersonal.SuspendLayout()
        Me.PnlNumber.SuspendLayout()
        Me.PnlDetails.SuspendLayout()
        Me.PnlAccept.SuspendLayout()
        Me.PnlTitle.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnSearch
        '
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        '
        'LblExeDayID
        '
        Me.LblExeDayID.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblExeDayID.Text = "執行ID"
        '
        'LblIcoPollsCode
        '
        Me.LblIcoPollsCode.Image = CType(resources.GetObject("LblIcoPollsCode.Image"), System.Drawing.Image)
        '
        'LblIcoBookNum
        '
        Me.LblIcoBookNum.Image = CType(resources.GetObject("LblIcoBookNum.Image"), System.Drawing.Image)
        '
        'LblIcoPageNum
        '
        Me.LblIcoPageNum.Image = CType(resources.GetObject("LblIcoPageNum.Image"), System.Drawing.Image)
        '
        'LblIcoLineNum
        '
        Me.LblIcoLineNum.Image = CType(resources.GetObject("LblIcoLineNum.Image"), System.Drawing.Image)
        '
        'LblIcoSexCode
        '
        Me.LblIcoSexCode.Image = CType(resources.GetObject("LblIcoSexCode.Image"), System.Drawing.Image)
        '
        'LblIcoExeDayID
        '
        Me.LblIcoExeDayID.Image = CType(resources.GetObject("LblIcoExeDayID.Image"), System.Drawing.Image)
        '
        'BtnAccept
        '
        Me.BtnAccept.Image = CType(resources.GetObject("BtnAccept.Image"), System.Drawing.Image)
        '
        'PnlTitle
        '
        Me.PnlTitle.Size = New System.Drawing.Size(910, 50)
        '
        'LblNow
        '
        Me.LblNow.Text = "平成24年3月6日 15:27"
        '
        'LblTitle
        '
        Me.LblTitle.Text = "署名確認・登録"
        '
        '署名簿_検索登録
        '
        Me.ClientSize = New System.Drawing.Size(900, 650)
        Me.EnabledCtrlF01 = Mirenia.FunctionEnabledKind.NOERROR
        Me.EnabledCtrlF03 = Mirenia.FunctionEnabledKind.NOERROR
        Me.EnabledCtrlF04 = Mirenia.FunctionEnabledKind.NOERROR
        Me.EnabledF01 = Mirenia.FunctionEnabledKind.NOERROR
        Me.EnabledF03 = Mirenia.FunctionEnabledKind.NOERROR
        Me.EnabledF04 = Mirenia.FunctionEnabledKind.NOERROR
        Me.EnabledF05 = Mirenia.FunctionEnabledKind.DATA
        Me.EnabledF08 = Mirenia.FunctionEnabledKind.ALWAYS
        Me.EnabledF11 = Mirenia.FunctionEnabledKind.ALWAYS
        Me.EnabledJournal = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "署名簿_検索登録"
        Me.Text = "署名確認・登録"
        Me.TextCtrlF03 = "カナ氏名\nクリア"
        Me.TextF03 = "カナ氏名\nクリア"
        Me.TextF05 = "登録"
        Me.TextF08 = "名簿外\n登録"
        Me.TextF11 = "帳票印刷"
        Me.PnlPersonal.ResumeLayout(False)
        Me.PnlPersonal.PerformLayout()
        Me.PnlNumber.ResumeLayout(False)
        Me.PnlDetails.ResumeLayout(False)
        Me.PnlDetails.PerformLayout()
        Me.PnlAccept.ResumeLayout(False)
        Me.PnlTitle.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
