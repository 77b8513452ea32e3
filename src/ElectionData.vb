Option Strict On

Public Enum ElectionKind
    NONE = 0
End Enum

Public Enum ElectionWorkKind
    NONE = 0
End Enum

''' <summary>名簿区分。NONE は「絞り込みなし」で、実在の区分コードと重なりません。</summary>
Public Enum ElectionListKind
    ''' <summary>
    ''' -1 cannot clash with the real list codes 0 to 5, so it can mean "no filter".
    ''' </summary>
    NONE = -1
    通常 = 0
    国民投票 = 1
    農業委員会 = 2
    海区 = 3
    財産区 = 4
    土地改良区 = 5
End Enum

''' <summary>システム取り扱い区分。値は [名簿区分] のコードです。</summary>
Public Enum SystemDataKind
    通常 = 0
    農業委員会 = 2
    海区 = 3
    財産区 = 4
    土地改良区 = 5
End Enum

''' <summary>選挙情報１件</summary>
Public Class ElectionData
    Implements IComparable

    ''' <summary>
    ''' Every field is a value type or a String, so the MemberwiseClone in Clone gives a copy whose
    ''' fields can be changed without touching the original.
    ''' </summary>
    Public ID As Integer
    Public VotingAge As Integer
    Public KindCode As ElectionKind = ElectionKind.NONE
    Public WorkKindCode As ElectionWorkKind = ElectionWorkKind.NONE
    Public ListCode As ElectionListKind = ElectionListKind.NONE
    Public ExecuteDay, PublicDay, OverseasDeliverStart, DeliverStart, DeliverEnd, AcceptStart, VoteStart, EntryDatum As Date
    Public OfficialName, Name, ShortName, DefaultOfficialName, DefaultName, DefaultShortName, WorkKindName, ListName As String

    Public Function Clone() As ElectionData
        Return CType(MemberwiseClone(), ElectionData)
    End Function

    Public Overloads Function Equals(ByVal other As ElectionData) As Boolean
        ' Compares only these six fields, so two items that differ only in other dates, VotingAge
        ' or names still count as equal. This overload does not override Object.Equals, so code
        ' that calls Object.Equals still compares references.
        Return other IsNot Nothing AndAlso ID = other.ID AndAlso KindCode = other.KindCode AndAlso ExecuteDay = other.ExecuteDay _
            AndAlso OfficialName = other.OfficialName AndAlso Name = other.Name AndAlso ShortName = other.ShortName
    End Function

    ''' <summary>執行日、ID の順に並べます。</summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' An object that is not ElectionData throws InvalidCastException. Nothing becomes Nothing
        ' and then fails at other.ExecuteDay. For example, with the same ExecuteDay, IDs 3 and 7
        ' give a negative result, so ID 3 sorts first.
        Dim other As ElectionData = CType(obj, ElectionData)
        Dim result As Integer = ExecuteDay.CompareTo(other.ExecuteDay)
        If result = 0 Then result = ID.CompareTo(other.ID)
        Return result
    End Function
End Class
