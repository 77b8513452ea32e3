''' <summary>情報修正画面の基底フォーム。Enter を画面で受けるため KeyPreview を有効にします。</summary>
Public Class 情報修正_Basis
    Inherits FormBasisContents

    ''' <summary>
    ''' Constituency master for derived screens; 情報修正_個人情報一括修正 sets it in its constructor and checks
    ''' a new 投票区コード against it with GetPollsName.
    ''' </summary>
    Public MstConstituency As Constituency
    Public Mst性別() As CodeItemInteger

    Public Sub New()
        ' With KeyPreview on, key events reach the form before the focused control, so the form
        ' can act on Enter whichever control has focus.
        Me.KeyPreview = True
    End Sub

    ''' <summary>氏名・住所欄のフォント。画面のフォントのものです。</summary>
    Public Function GetFontFamilyForPersonal() As FontFamily
        Return Me.Font.FontFamily
    End Function

    ''' <summary>セルのフォントを、baseStyle の大きさと書体のまま family のものにします。</summary>
    Public Sub SetFontForPersonal(ByVal cell As DataGridViewTextBoxCell, ByVal family As FontFamily, ByVal baseStyle As DataGridViewCellStyle)
        ' A new Font is built on each call; size, style and unit are copied from baseStyle and
        ' only the family changes.
        cell.Style.Font = New Font(family, baseStyle.Font.Size, baseStyle.Font.Style, baseStyle.Font.Unit)
    End Sub

    ''' <summary>
    ''' 世帯主を表す続柄コード（[汎用マスタ] の [ID] 'HOUSEHOLDER' の行の [DataS]）。行がなければ空文字で、世帯主の欄は使いません。
    ''' </summary>
    Public Function GetHouseHolderCode() As String
        Dim table As DataTable = AppGlobal.DB.GetDataTable("SELECT [DataS] FROM [汎用マスタ] WHERE [ID] = 'HOUSEHOLDER';")
        ' With no HOUSEHOLDER row this returns an empty string rather than failing on Rows(0).
        If table.Rows.Count = 0 Then Return String.Empty
        Return GetString(table.Rows(0)("DataS"))
    End Function
End Class
