''' <summary>
''' A menu form that greys out its buttons according to the current user's restriction lists. Each
''' list pairs a flag with a button number, and the button named "BtnMenu" plus that number is
''' disabled when the flag is 0, or False for the master list.
''' </summary>
Public Class Menu
    Inherits Menu_Basis

    Public Sub New(ByRef intIndex As Integer)
        MyBase.New(intIndex)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' 各コントロールの使用可否の設定
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetMenuButtonEnabledDetails()
        Dim intGuestUserRestrict = AppGlobal.User.RestrictGuestUser
        Dim intGuestUserRestrictIndex = AppGlobal.User.RestrictGuestUserIndex
        Dim intPowerUserRestrict = AppGlobal.User.RestrictPowerUser
        Dim intPowerUserRestrictIndex = AppGlobal.User.RestrictPowerUserIndex
        Dim blnMasterUserRestrict = AppGlobal.User.RestrictMaster
        Dim intMasterUserRestrictIndex = AppGlobal.User.RestrictMasterIndex
        Dim intPrintRestrict = AppGlobal.User.RestrictPrint
        Dim btn() As Control
        ' The loop runs to the count of the index list, so the flag list needs at least that many
        ' entries.
        For i As Integer = 0 To intGuestUserRestrictIndex.Count - 1
            ' For example, an index value of 3 looks up "BtnMenu3" in all nested containers; a
            ' number with no matching button is skipped by the btn.Count check.
            btn = Me.Controls.Find("BtnMenu" & intGuestUserRestrictIndex(i), True)
            If intGuestUserRestrict(i).Equals(0) And btn.Count > 0 Then
                btn(0).Enabled = False
            End If
        Next
        For i As Integer = 0 To intPowerUserRestrictIndex.Count - 1
            btn = Me.Controls.Find("BtnMenu" & intPowerUserRestrictIndex(i), True)
            If intPowerUserRestrict(i).Equals(0) And btn.Count > 0 Then
                btn(0).Enabled = False
            End If
        Next
        For i As Integer = 0 To intMasterUserRestrictIndex.Count - 1
            btn = Me.Controls.Find("BtnMenu" & intMasterUserRestrictIndex(i), True)
            If blnMasterUserRestrict(i) = False And btn.Count > 0 Then
                btn(0).Enabled = False
            End If
        Next

        ' A single 0 anywhere in the print list disables BtnMenu5.
        For i As Integer = 0 To intPrintRestrict.Count - 1
            If intPrintRestrict(i).Equals(0) Then
                Me.BtnMenu5.Enabled = False
            End If
        Next

    End Sub

End Class
