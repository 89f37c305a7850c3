Imports iClassLibrary

Public Class icom_WinTests

    <Fact>
    Public Sub INF_Put_then_INF_Get2()
        ' A new GUID name guarantees the file does not exist, so the first read tests the
        ' missing-file case.
        Dim f As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".inf")
        Try
            Assert.Equal("", icom_Win.INF_Get2(f, "設計_f", "="))
            icom_Win.INF_Put(f, "設計_f", "C:\設計\帳票.xlsx")
            icom_Win.INF_Put(f, "CSV_f", "a.csv")
            ' Putting an existing key replaces its value in place. After three puts on two keys,
            ' the file holds 2 lines.
            icom_Win.INF_Put(f, "設計_f", "b.xlsx")
            Assert.Equal("b.xlsx", icom_Win.INF_Get2(f, "設計_f", "="))
            Assert.Equal("a.csv", icom_Win.INF_Get2(f, "CSV_f", "="))
            ' A key that was never written reads as "", both for a missing file and for a file
            ' that exists.
            Assert.Equal("", icom_Win.INF_Get2(f, "List_f", "="))
            Assert.Equal(2, File.ReadAllLines(f).Length)
            icom_Win.INF_Put(f, "List_f", "一覧.txt")
            Assert.Equal("一覧.txt", icom_Win.INF_Get2(f, "List_f", "="))
        Finally
            ' Finally deletes the file even when an assertion fails.
            File.Delete(f)
        End Try
    End Sub

    ''' <summary>
    ''' The cases show that "S" gives yyyyMMdd and "S/" adds slashes. Input can be 和暦, full-width,
    ''' or abbreviated, and 元年 input is accepted but written back as 1年. Era edges fall at
    ''' 19890107/19890108 (S64/H1) and 20190430/20190501 (平成31/令和1). An impossible date such as
    ''' 2024/02/30 comes back unchanged, and "" stays "".
    ''' </summary>
    <Theory>
    <InlineData("20240221", "S/", "2024/02/21")>
    <InlineData("2024/2/21", "S", "20240221")>
    <InlineData("令和6年2月21日", "S", "20240221")>
    <InlineData("令和６年２月２１日", "S/", "2024/02/21")>
    <InlineData("令和元年5月1日", "S", "20190501")>
    <InlineData("R6.2.21", "S", "20240221")>
    <InlineData("20240221", "W", "令和6年2月21日")>
    <InlineData("20240221", "WZ", "令和６年２月２１日")>
    <InlineData("20240221", "WS", "令和　６年　２月２１日")>
    <InlineData("20240221", "Ws", "令和 6年 2月21日")>
    <InlineData("20240221", "W.", "令和6.2.21")>
    <InlineData("1962/08/20", "G.", "S37.8.20")>
    <InlineData("20190430", "W", "平成31年4月30日")>
    <InlineData("20190501", "W", "令和1年5月1日")>
    <InlineData("19890107", "G.", "S64.1.7")>
    <InlineData("19890108", "G.", "H1.1.8")>
    <InlineData("2024/02/30", "S/", "2024/02/30")>
    <InlineData("", "S", "")>
    Public Sub Day_Conv_formats(ByVal value As String, ByVal fmt As String, ByVal expected As String)
        Assert.Equal(expected, icom_Win.Day_Conv(value, fmt))
    End Sub

    <Fact>
    Public Sub Day_Conv_Date_and_null()
        ' A Date value is accepted as well as a string, and DBNull or Nothing gives "" for any
        ' format.
        Assert.Equal("令和６年２月２１日", icom_Win.Day_Conv(New Date(2024, 2, 21), "WZ"))
        Assert.Equal("", icom_Win.Day_Conv(DBNull.Value, "W"))
        Assert.Equal("", icom_Win.Day_Conv(Nothing, "S/"))
    End Sub

    ''' <summary>
    ''' Counting is by character: 令和6年度 has 5 characters, so n=3 gives 令和6. Any n of at least 5
    ''' gives the whole text, and 0 or a negative n gives "".
    ''' </summary>
    <Theory>
    <InlineData("令和6年度", 3, "令和6")>
    <InlineData("令和6年度", 9, "令和6年度")>
    <InlineData("令和6年度", 0, "")>
    <InlineData("令和6年度", -1, "")>
    Public Sub iLeft_counts_characters(ByVal s As String, ByVal n As Integer, ByVal expected As String)
        Assert.Equal(expected, icom_Win.iLeft(s, n))
    End Sub

End Class
