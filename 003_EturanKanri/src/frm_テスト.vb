' Test form whose handlers exercise shared helpers and send their results only to debug output or
' discard them. Two buttons write and read the PdfFolder key in the PDF section through gobjIni情報,
' using the textbox text. Clicking the form runs the date-format helpers. btndateToSearch passes
' dateToSearch many spellings of one date and prints the From and To bounds for each.
Imports iClassLibrary.icom_Win
Imports iClassLibrary.icom_Sys

Public Class frm_テスト
    Private Sub btnIniSet_Click(sender As Object, e As EventArgs) Handles btnIniSet.Click
        ' The textbox text is stored under section PDF, key PdfFolder; the Boolean result is not
        ' checked.
        Dim ret As Boolean = gobjIni情報.出力("PDF",
                                           "PdfFolder",
                                           txtファイル出力先.Text)
    End Sub

    Private Sub btnIniGet_Click(sender As Object, e As EventArgs) Handles btnIniGet.Click
        ' Reads the same section and key, passing the textbox text as the third argument; the
        ' result is not checked.
        Dim ret As Boolean = gobjIni情報.取得("PDF",
                                           "PdfFolder",
                                           txtファイル出力先.Text)
    End Sub

    Private Sub frm_テスト_Click(sender As Object, e As EventArgs) Handles Me.Click

        ' Return values here are not used; the calls only run the helpers with fixed input.
        mdl2019.DateFormatKanji1("20190304", False)
        Dim strSep As String = "."
        ' The format argument is "G" followed by the separator, giving "G.".
        Dim d1 = Day_Conv("1962/08/20", "G" & strSep)
        Dim d2 = mdl2019.DateFormatSpace(d1, strSep)
    End Sub

    Private Sub btn_Click(sender As Object, e As EventArgs) Handles btndateToSearch.Click

        ' Nothing is tried first. After that the inputs come in groups of full date, year-month
        ' and year only, separated by blank debug lines.
        testDateToSearch(Nothing)
        Debug.WriteLine("")

        ' These groups vary the era prefix (kanji, ASCII or full-width letter, or a leading digit)
        ' and the separator (年月日, dot, slash, space or none).
        testDateToSearch("昭和37年8月20日")
        testDateToSearch("昭和37年8月")
        testDateToSearch("昭和37年")
        Debug.WriteLine("")

        testDateToSearch("S37年8月20日")
        testDateToSearch("S37年8月")
        testDateToSearch("S37年")
        Debug.WriteLine("")

        testDateToSearch("Ｓ３７年８月２０日")
        testDateToSearch("Ｓ３７年８月")
        testDateToSearch("Ｓ３７年")
        Debug.WriteLine("")

        testDateToSearch("S37.8.20")
        testDateToSearch("S37.8")
        testDateToSearch("S37")
        Debug.WriteLine("")
        testDateToSearch("S37/8/20")
        testDateToSearch("S37/8")
        testDateToSearch("S37")
        Debug.WriteLine("")
        testDateToSearch("S37 8 20")
        testDateToSearch("S37 8")
        testDateToSearch("S37")
        Debug.WriteLine("")
        testDateToSearch("S370820")
        testDateToSearch("S3708")
        testDateToSearch("S37")
        Debug.WriteLine("")

        testDateToSearch("337.8.20")
        testDateToSearch("337.8")
        testDateToSearch("337")
        Debug.WriteLine("")
        testDateToSearch("3370820")
        testDateToSearch("33708")
        testDateToSearch("337")
        Debug.WriteLine("")

        ' The same three precisions are repeated with a four-digit Western year.
        testDateToSearch("1962年8月20日")
        testDateToSearch("1962年8月")
        testDateToSearch("1962年")
        Debug.WriteLine("")
        testDateToSearch("1962.8.20")
        testDateToSearch("1962.8")
        testDateToSearch("1962")
        Debug.WriteLine("")
        testDateToSearch("1962/8/20")
        testDateToSearch("1962/8")
        testDateToSearch("1962")
        Debug.WriteLine("")
        testDateToSearch("1962 8 20")
        testDateToSearch("1962 8")
        testDateToSearch("1962")
        Debug.WriteLine("")
        testDateToSearch("19620820")
        testDateToSearch("196208")
        testDateToSearch("1962")
        Debug.WriteLine("")

        testDateToSearch("検証2年8月20日")
        testDateToSearch("検証2年8月")
        testDateToSearch("検証2年")
        Debug.WriteLine("")
        testDateToSearch("K2年8月20日")
        testDateToSearch("K2年8月")
        testDateToSearch("K2年")
        Debug.WriteLine("")
        testDateToSearch("Ｋ２年８月２０日")
        testDateToSearch("Ｋ２年８月")
        testDateToSearch("Ｋ２年")
        Debug.WriteLine("")
        testDateToSearch("K2.8.20")
        testDateToSearch("K2.8")
        testDateToSearch("K2")
        Debug.WriteLine("")
        testDateToSearch("K2/8/20")
        testDateToSearch("K2/8")
        testDateToSearch("K2")
        Debug.WriteLine("")
        testDateToSearch("K2 8 20")
        testDateToSearch("K2 8")
        testDateToSearch("K2")
        Debug.WriteLine("")
        ' Here the year and month are zero-padded to two digits with no separators.
        testDateToSearch("K020820")
        testDateToSearch("K0208")
        testDateToSearch("K02")
        Debug.WriteLine("")

        testDateToSearch("502.8.20")
        testDateToSearch("502.8")
        testDateToSearch("502")
        Debug.WriteLine("")

        testDateToSearch("52.8.20")
        testDateToSearch("52.8")
        testDateToSearch("52")
    End Sub

    Private Sub testDateToSearch(pDate As String)
        ' dateToSearch is called twice, with True for the From bound and False for the To bound,
        ' and both are printed beside the input.
        Dim str As String = "From:" & frm出力_閲覧名簿抄本.dateToSearch(pDate, True) & " To:" & frm出力_閲覧名簿抄本.dateToSearch(pDate, False)
        Debug.WriteLine(pDate & " " & str)
    End Sub
End Class
