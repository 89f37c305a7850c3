Option Explicit On

Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' 日付の和暦・西暦の変換と、入力された日付文字列の読取り。
''' </summary>
Public NotInheritable Class C日付

    Private Structure st元号
        Dim 名称 As String
        Dim 略称 As String
        Dim 開始日 As Date
    End Structure

    ''' <summary>
    ''' Eras are listed newest first, and both 和暦変換 and TryParse take the first match, so the order
    ''' is required. For example, 1989-01-07 is earlier than the 平成 start, so it falls to 昭和, and
    ''' 1989 - 1926 + 1 gives 昭和64.
    ''' </summary>
    Private Shared ReadOnly m元号() As st元号 = {
        New st元号 With {.名称 = "令和", .略称 = "R", .開始日 = New Date(2019, 5, 1)},
        New st元号 With {.名称 = "平成", .略称 = "H", .開始日 = New Date(1989, 1, 8)},
        New st元号 With {.名称 = "昭和", .略称 = "S", .開始日 = New Date(1926, 12, 25)},
        New st元号 With {.名称 = "大正", .略称 = "T", .開始日 = New Date(1912, 7, 30)},
        New st元号 With {.名称 = "明治", .略称 = "M", .開始日 = New Date(1868, 9, 8)}}

    ''' <summary>
    ''' The constructor is private, so the class is never instantiated and every member is called
    ''' through the type.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' 和暦の書式で文字列にする。g は元号(intEra=1 なら英字1文字)、y は元号の年、ほかは Date の書式。
    ''' </summary>
    Public Shared Function 和暦変換(ByVal dteValue As Date, Optional ByVal strFormat As String = "gy年M月d日", Optional ByVal intEra As Integer = 0) As String
        ' If the date is before 1868-09-08, no era matches. The era stays empty and the year stays
        ' Gregorian.
        Dim str元号 As String = String.Empty
        Dim int年 As Integer = dteValue.Year
        For Each era As st元号 In m元号
            If dteValue.Date >= era.開始日 Then
                str元号 = If(intEra = 1, era.略称, era.名称)
                ' The era year counts calendar years from the start year. 2020-03-01 gives 2020 -
                ' 2019 + 1 = 令和2, and 2019-04-30 gives 平成31.
                int年 = dteValue.Year - era.開始日.Year + 1
                Exit For
            End If
        Next
        Dim sb As New Text.StringBuilder
        Dim i As Integer = 0
        ' The format is walked in runs of the same character, so "yy" is handled as one token of
        ' length 2.
        Do While i < strFormat.Length
            Dim c As Char = strFormat.Chars(i)
            Dim n As Integer = 1
            Do While i + n < strFormat.Length AndAlso strFormat.Chars(i + n) = c
                n += 1
            Loop
            Select Case c
                Case "g"c
                    ' Quoting makes Date.ToString emit the era name literally instead of reading
                    ' its letters as format specifiers.
                    sb.Append("'" & str元号 & "'")
                Case "y"c
                    ' A run of two or more y's gives two digits ("yy" for 令和2 is "02"). A single y
                    ' gives the bare number ("2").
                    sb.Append("'" & If(n >= 2, int年.ToString("00"), int年.ToString) & "'")
                Case Else
                    ' Every other run is passed through unchanged for Date.ToString to interpret.
                    ' Characters such as 年 are not specifiers, so they come out literally.
                    sb.Append(strFormat, i, n)
            End Select
            i += n
        Loop
        Return dteValue.ToString(sb.ToString, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>日付として読める文字列なら和暦にする。読めなければそのまま返す。</summary>
    Public Shared Function 和暦変換(ByVal strValue As String, Optional ByVal strFormat As String = "gy年M月d日", Optional ByVal intEra As Integer = 0) As String
        Dim dteValue As Date
        ' Text that cannot be read is returned unchanged, including Nothing.
        If TryParse(strValue, dteValue) Then Return 和暦変換(dteValue, strFormat, intEra)
        Return strValue
    End Function

    Public Shared Function 西暦変換(ByVal dteValue As Date, ByVal strFormat As String) As String
        Return dteValue.ToString(strFormat, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>strFrom の書式の日付文字列を strTo の書式にする。読めなければそのまま返す。</summary>
    Public Shared Function 日付変換(ByVal strValue As String, ByVal strFrom As String, ByVal strTo As String) As String
        Dim dteValue As Date
        ' The input is trimmed before the exact parse. Nothing, or text that does not fit strFrom,
        ' is returned as given.
        If strValue IsNot Nothing AndAlso Date.TryParseExact(strValue.Trim, strFrom, CultureInfo.InvariantCulture, DateTimeStyles.None, dteValue) Then
            Return dteValue.ToString(strTo, CultureInfo.InvariantCulture)
        End If
        Return strValue
    End Function

    ''' <summary>数値を書式付きの文字列にする。数値でなければ文字列のまま。</summary>
    Public Shared Function NumberFormat(ByVal objValue As Object, ByVal strFormat As String) As String
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return String.Empty
        ' Nothing and DBNull give an empty string. Numeric values go through Decimal so the format
        ' applies under invariant culture.
        If IsNumeric(objValue) Then Return CDec(objValue).ToString(strFormat, CultureInfo.InvariantCulture)
        Return objValue.ToString
    End Function

    ''' <summary>読めない文字列は Nothing(Date.MinValue)。</summary>
    Public Shared Function Parse(ByVal strValue As String) As Date
        Dim dteValue As Date
        If TryParse(strValue, dteValue) Then Return dteValue
        ' In a Date function, Nothing is Date.MinValue, so callers detect failure by comparing
        ' with that value.
        Return Nothing
    End Function

    ''' <summary>
    ''' 和暦(平成27年1月1日、H27.1.1、Ｈ２７／１／１)と西暦(2015/01/01、2015年1月1日、20150101)を読む。
    ''' </summary>
    Public Shared Function TryParse(ByVal strValue As String, ByRef dteResult As Date) As Boolean
        If strValue Is Nothing Then Return False
        ' Full-width input is normalized first, so "Ｈ２７／１／１" is matched as "H27/1/1".
        Dim str As String = 半角化(strValue).Trim
        If str.Length = 0 Then Return False

        ' "H27.1.1" matches with era "H", year 27, month 1 and day 1. The year part may also be 元,
        ' and separators may be 年 月 . / or -.
        Dim m As Match = Regex.Match(str, "^(明治|大正|昭和|平成|令和|[MTSHRmtshr])\s*(\d{1,2}|元)\s*[年./\-]\s*(\d{1,2})\s*[月./\-]\s*(\d{1,2})\s*日?$")
        If m.Success Then
            For Each era As st元号 In m元号
                ' Full era names must match exactly, while single letters are upper-cased so "h"
                ' and "H" both match.
                If m.Groups(1).Value = era.名称 OrElse m.Groups(1).Value.ToUpperInvariant = era.略称 Then
                    ' 元 is year 1. The era year is not compared with the next era's start, so H40
                    ' is accepted and gives 1989 + 40 - 1 = 2027.
                    Dim int年 As Integer = If(m.Groups(2).Value = "元", 1, CInt(m.Groups(2).Value))
                    ' The result of 日付作成 is returned directly, so a matched but impossible date
                    ' such as H27.2.30 returns False without trying the other patterns.
                    Return 日付作成(era.開始日.Year + int年 - 1, CInt(m.Groups(3).Value), CInt(m.Groups(4).Value), dteResult)
                End If
            Next
        End If

        ' Western dates with separators come first. The 8-digit compact form such as "20150101" is
        ' tried only if that fails.
        m = Regex.Match(str, "^(\d{4})\s*[年./\-]\s*(\d{1,2})\s*[月./\-]\s*(\d{1,2})\s*日?$")
        If Not m.Success Then m = Regex.Match(str, "^(\d{4})(\d{2})(\d{2})$")
        If m.Success Then Return 日付作成(CInt(m.Groups(1).Value), CInt(m.Groups(2).Value), CInt(m.Groups(3).Value), dteResult)

        ' Any other shape is left to Date.TryParse under invariant culture.
        Return Date.TryParse(str, CultureInfo.InvariantCulture, DateTimeStyles.None, dteResult)
    End Function

    Private Shared Function 日付作成(ByVal intY As Integer, ByVal intM As Integer, ByVal intD As Integer, ByRef dteResult As Date) As Boolean
        ' Year and month are checked before Date.DaysInMonth is called, because it throws for
        ' out-of-range values and OrElse stops at the first failure. 2015-02-29 fails because
        ' February 2015 has 28 days. dteResult is left untouched on failure.
        If intY < 1 OrElse intY > 9999 OrElse intM < 1 OrElse intM > 12 OrElse intD < 1 OrElse intD > Date.DaysInMonth(intY, intM) Then Return False
        dteResult = New Date(intY, intM, intD)
        Return True
    End Function

    ''' <summary>全角の英数記号・空白を半角にする。</summary>
    Friend Shared Function 半角化(ByVal strValue As String) As String
        If strValue Is Nothing Then Return String.Empty
        Dim chars() As Char = strValue.ToCharArray
        For i As Integer = 0 To chars.Length - 1
            ' The full-width block FF01–FF5E maps one-to-one onto ASCII 0021–007E by subtracting
            ' FEE0. For example, FF11 "１" becomes 0031 "1".
            If chars(i) >= ChrW(&HFF01) AndAlso chars(i) <= ChrW(&HFF5E) Then
                chars(i) = ChrW(AscW(chars(i)) - &HFEE0)
            ElseIf chars(i) = ChrW(&H3000) Then
                ' The ideographic space U+3000 becomes an ASCII space, so the \s patterns and Trim
                ' in TryParse treat it as white space.
                chars(i) = " "c
            End If
        Next
        Return New String(chars)
    End Function

End Class
