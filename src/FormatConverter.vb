Imports System.Globalization

Public Enum EraNameTextKind
    ''' <summary>元号を英大文字１字（M/T/S/H/R）で表します。</summary>
    UPPER
End Enum

''' <summary>
''' 数値・日付の変換（AppGlobal.Format）。画面の日付は yyyy/MM/dd で表示し、和暦は ToJP の書式 "g" で表します。
''' </summary>
Public Class FormatConverter
    ''' <summary>
    ''' Eras are listed newest first, so the first start date not after a date picks its era:
    ''' 1989/1/7 is S and 1989/1/8 is H.
    ''' </summary>
    Private Shared ReadOnly Eras() As Tuple(Of Date, String) = {
        Tuple.Create(#5/1/2019#, "R"), Tuple.Create(#1/8/1989#, "H"), Tuple.Create(#12/25/1926#, "S"),
        Tuple.Create(#7/30/1912#, "T"), Tuple.Create(#1/25/1868#, "M")}

    Public Function ToStringNumber(ByVal intValue As Integer, ByVal strFormat As String) As String
        Return intValue.ToString(strFormat, CultureInfo.InvariantCulture)
    End Function

    Public Function TryParseInteger(ByVal strValue As String, ByRef intValue As Integer) As Boolean
        ' Nothing counts as empty, and StrConv Narrow turns full-width digits and signs into
        ' half-width before parsing with the invariant culture.
        Return Integer.TryParse(StrConv(If(strValue, ""), VbStrConv.Narrow).Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, intValue)
    End Function

    Public Function TryParseInteger(ByVal objValue As Object) As Boolean
        ' The parsed value goes into a throwaway 0 and is discarded.
        Return TryParseInteger(ToText(objValue), 0)
    End Function

    Public Function ParseInteger(ByVal objValue As Object) As Integer
        Dim result As Integer = Integer.MinValue
        ' On unreadable input Integer.TryParse leaves result at 0, and that is the value returned.
        TryParseInteger(ToText(objValue), result)
        Return result
    End Function

    ''' <summary>日付として読めれば True を返し、strValue を yyyy/MM/dd に揃えます。</summary>
    Public Function TryParseDate(ByRef strValue As String, ByRef datValue As Date) As Boolean
        Dim text As String = StrConv(If(strValue, ""), VbStrConv.Narrow).Trim
        ' The fixed formats are tried first with the invariant culture; only if none matches does
        ' the current culture's general parsing get a chance.
        If Not (Date.TryParseExact(text, {"yyyyMMdd", "yyyy/M/d", "yyyy-M-d", "yyyy/M/d H:mm:ss", "yyyy-M-d H:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, datValue) _
                OrElse Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, datValue)) Then
            Return False
        End If
        ' On success the caller's text is replaced, so 2024-3-1 comes back as 2024/03/01; on
        ' failure the text is left alone.
        strValue = datValue.ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        Return True
    End Function

    Public Function TryParseDate(ByVal objValue As Object) As Boolean
        If TypeOf objValue Is Date Then Return True
        Return TryParseDate(ToText(objValue), Date.MinValue)
    End Function

    Public Function ParseDate(ByVal strValue As String) As Date
        Dim result As Date = Date.MinValue
        ' A failed parse leaves result at Date.MinValue, which callers treat as no date.
        TryParseDate(strValue, result)
        Return result
    End Function

    ''' <summary>日付を画面表示用の yyyy/MM/dd にします。DBNull や日付でない値は空文字です。</summary>
    Public Function ToJP(ByVal objValue As Object) As String
        If TypeOf objValue Is Date Then Return CDate(objValue).ToString("yyyy/MM/dd", CultureInfo.InvariantCulture)
        Dim text As String = ToText(objValue)
        ' TryParseDate has already rewritten text, so the returned string is the normalised
        ' yyyy/MM/dd form.
        Return If(TryParseDate(text, Date.MinValue), text, "")
    End Function

    ''' <summary>書式の "gy" を元号と和暦年に置き換えて日付を書式化します。</summary>
    Public Function ToJP(ByVal datValue As Date, ByVal strFormat As String, ByVal kind As EraNameTextKind) As String
        Dim era = Eras.FirstOrDefault(Function(e) datValue >= e.Item1)
        ' Dates before the earliest era start fall through to a four-digit Western year.
        If era Is Nothing Then Return datValue.ToString(strFormat.Replace("gy", "yyyy"), CultureInfo.InvariantCulture)
        Dim eraText As String = era.Item2 & (datValue.Year - era.Item1.Year + 1).ToString(CultureInfo.InvariantCulture)
        ' The era text is quoted as a literal so that letters such as H are not read as the hour
        ' specifier.
        Return datValue.ToString(strFormat.Replace("gy", "'" & eraText & "'"), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' 日付欄を離れたときの補完。MMdd は今年の、yyyyMMdd などはその日付の yyyy/MM/dd にし、読めなければそのまま返します。
    ''' </summary>
    Public Function ActionDateControlLostFocus(ByVal strValue As String) As String
        Dim text As String = StrConv(If(strValue, ""), VbStrConv.Narrow).Trim
        ' Four digits such as 0315 are taken as MMdd of the current year and are then read as
        ' yyyyMMdd.
        If text.Length = 4 AndAlso IsNumeric(text) Then text = Date.Today.Year.ToString & text
        ' On failure the caller's original text is returned, not the narrowed copy.
        Return If(TryParseDate(text, Date.MinValue), text, strValue)
    End Function

    Private Shared Function ToText(ByVal objValue As Object) As String
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return ""
        Return objValue.ToString
    End Function
End Class
