''' <summary>
''' 代筆者の入力。iClass.b代筆 の氏名・住所・生年月日・名簿番号・相違点・照合（[汎用マスタ] SGJ00 の照合から選択）を編集し、
''' OK なら iClass.b代筆 に戻します（キャンセルなら元のまま）。p_個人番号、p_処理ID は対象の選挙人と署名簿の行です。
''' </summary>
Public Class 署名簿_代筆者
    Inherits Form

    Public p_個人番号 As Integer
    Public p_処理ID As String

    ''' <summary>
    ''' Controls are built in code, and WithEvents lets BtnOK_Click attach with Handles.
    ''' </summary>
    Friend WithEvents TxtName, TxtAddress, TxtBirthday, TxtListNumber, TxtDiff As TextBox
    Friend WithEvents CmbCheck As ComboBox
    Friend WithEvents BtnOK, BtnCancel As Button

    Public Sub New()
        Me.Text = "代筆者"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(440, 250)
        Dim captions() As String = {"氏名", "住所", "生年月日", "名簿番号", "相違点", "照合"}
        ' Labels sit at y = 14 + 32·i and the inputs below at y = 10 + 32·i, so each caption lines
        ' up with its field.
        For i As Integer = 0 To captions.Length - 1
            Me.Controls.Add(New Label With {.Text = captions(i), .Location = New Point(10, 14 + i * 32), .AutoSize = True})
        Next
        TxtName = New TextBox With {.Location = New Point(90, 10), .Width = 200, .MaxLength = 100}
        TxtAddress = New TextBox With {.Location = New Point(90, 42), .Width = 340, .MaxLength = 200}
        TxtBirthday = New TextBox With {.Location = New Point(90, 74), .Width = 120, .MaxLength = 20}
        TxtListNumber = New TextBox With {.Location = New Point(90, 106), .Width = 120, .MaxLength = 50}
        TxtDiff = New TextBox With {.Location = New Point(90, 138), .Width = 340, .MaxLength = 400}
        CmbCheck = New ComboBox With {.Location = New Point(90, 170), .Width = 160, .DropDownStyle = ComboBoxStyle.DropDownList}
        BtnOK = New Button With {.Text = "OK", .Location = New Point(260, 212), .Size = New Size(80, 28)}
        ' The button's DialogResult closes the dialog without touching iClass.b代筆, and
        ' CancelButton maps Esc to the same button.
        BtnCancel = New Button With {.Text = "キャンセル", .Location = New Point(350, 212), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {TxtName, TxtAddress, TxtBirthday, TxtListNumber, TxtDiff, CmbCheck, BtnOK, BtnCancel})
        Me.CancelButton = BtnCancel
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Elements 0 to 4 of iClass.b代筆 fill the text boxes and element 5 is the 照合 code, so the
        ' array must have at least six elements.
        TxtName.Text = iClass.b代筆(0)
        TxtAddress.Text = iClass.b代筆(1)
        TxtBirthday.Text = iClass.b代筆(2)
        TxtListNumber.Text = iClass.b代筆(3)
        TxtDiff.Text = iClass.b代筆(4)
        ' A blank first item allows no 照合 and is the selection that stays when no code matches.
        CmbCheck.Items.Add(New CodeItemString("", ""))
        For Each row As DataRow In AppGlobal.DB.GetDataTable("SELECT [CodeI],[CodeS] FROM [汎用マスタ] WHERE [ID] = 'SGJ00' ORDER BY [DataI];").Rows
            ' The list shows CodeS and stores CodeI as the code, in DataI order.
            CmbCheck.Items.Add(New CodeItemString(CStr(row("CodeS")), CStr(row("CodeI"))))
        Next
        CmbCheck.SelectedIndex = 0
        For i As Integer = 0 To CmbCheck.Items.Count - 1
            ' A Nothing element 5 is compared as an empty string and so selects the blank item.
            If CType(CmbCheck.Items(i), CodeItemString).Code = If(iClass.b代筆(5), "") Then CmbCheck.SelectedIndex = i
        Next
        ' The base OnLoad runs after the fields are filled, so Load handlers see the current
        ' values.
        MyBase.OnLoad(e)
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        ' A new six-element array replaces the old one in the same order as OnLoad reads it. BtnOK
        ' has no DialogResult of its own, so setting it on the next line closes the dialog after
        ' the save.
        iClass.b代筆 = New String() {TxtName.Text, TxtAddress.Text, TxtBirthday.Text, TxtListNumber.Text, TxtDiff.Text,
                                     CType(CmbCheck.SelectedItem, CodeItemString).Code}
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
