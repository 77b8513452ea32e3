Option Compare Text

''' <summary>
''' ４か月抹消一括登録フォーム
''' </summary>
Public Class 情報修正_４ヶ月抹消一括

    ''' <summary>
    ''' Configures the shared bulk screen for removal after four months without renewal.
    ''' </summary>
    Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        mstr処理対象異動事由コード = "33"      '処理の種類を「除籍」にする
        mint抹消基準月数 = 4
        Me.OmitCheckBox.Tag = "32"
        Me.OmitCheckBox.Checked = False
        Me.OmitCheckBox.Visible = True
    End Sub

End Class
