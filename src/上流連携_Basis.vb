''' <summary>上流連携画面の基底フォーム。</summary>
Public Class 上流連携_Basis
    Inherits FormBasisContents

    ''' <summary>日時を SQL の値にします（時刻も含む）。Date.MinValue は NULL です。</summary>
    Public Function GetSqlDateTimeValue(ByVal datValue As Date) As String
        If datValue = Date.MinValue Then Return "NULL"
        Return AppGlobal.DB.GetSqlTimeValue(datValue, False)
    End Function

    ''' <summary>
    ''' 執行日 datExecute の選挙の [選挙ID] を OR でつないだ条件です。該当する選挙がなければ、どの行にも当たらない条件を返します。
    ''' </summary>
    Public Function getSqlStrWhereElecIDList(ByVal datExecute As Date) As String
        Dim strIDs = AppGlobal.Election.GetElectionDataArray(datExecute).Select(Function(elc) "[選挙ID] = " & elc.ID).ToArray
        If strIDs.Length = 0 Then Return "1 = 0"
        Return String.Join(" OR ", strIDs)
    End Function
End Class
