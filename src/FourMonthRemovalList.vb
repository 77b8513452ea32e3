''' <summary>
''' Constructor sets code "33", month count 4, and shows an unchecked checkbox tagged "32".
''' </summary>
Public Class 情報修正_一覧形式_４ヶ月抹消一括

    Public Sub New()
        InitializeComponent()
        mstr処理対象異動事由コード = "33"
        mint抹消基準月数 = 4

        OmitCheckBox.Tag = "32"
        OmitCheckBox.Checked = False
        OmitCheckBox.Visible = True
    End Sub
End Class
