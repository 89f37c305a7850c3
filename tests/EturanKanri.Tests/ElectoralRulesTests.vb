Imports System.Text.RegularExpressions

''' <summary>
''' 閲覧・名簿抄本の出力が頼る規則のうち、名簿の DB なしで確かめられるもの:
''' 抽出人数の均等抽出、WHERE の組立て、iDirect2 に渡す CSV の行、CSV・出力先の名前、日付・異動の表記、検索用の生年月日。
''' </summary>
Public Class ElectoralRulesTests

    ''' <summary>
    ''' Builds a C均等 for the two counts and asks it about each row number from 1 to intデータ件数, so the
    ''' result is the ascending list of 1-based rows it would output.
    ''' </summary>
    Private Shared Function 出力行(ByVal intデータ件数 As Integer, ByVal int出力件数 As Integer) As Integer()
        Dim obj As New C均等(intデータ件数, int出力件数)
        ' Row numbers start at 1, so every expected array below is 1-based; with zero rows Range
        ' yields nothing and the result is an empty array.
        Return Enumerable.Range(1, intデータ件数).Where(Function(i) obj.Is出力行(i)).ToArray
    End Function

    <Fact>
    Public Sub 均等抽出は先頭と末尾を含めて等間隔に選び_件数が足りなければ全件()
        ' With 100 rows and 5 wanted, the gaps between picks are 25, 25, 25 and 24, so both the
        ' first and the last row are included.
        Assert.Equal({1, 26, 51, 76, 100}, 出力行(100, 5))
        ' A single pick lands on row 51, the middle of 100 rows, rather than on row 1.
        Assert.Equal({51}, 出力行(100, 1))
        ' Two picks give only the two ends.
        Assert.Equal({1, 100}, 出力行(100, 2))
        ' Asking for 5 rows out of 3 returns all three rows instead of failing.
        Assert.Equal({1, 2, 3}, 出力行(3, 5))
    End Sub

    <Fact>
    Public Sub 検索条件は空の条件を飛ばしてANDでつなぐ()
        Dim w As New sqlWhere
        ' The empty condition added next is dropped, so the joined text never contains a doubled
        ' AND.
        w.addAnd("d.d_tou <> ''")
        w.addAnd("")
        w.addAnd("d.d_ku = '1'")
        ' Conditions keep the order they were added in.
        Assert.Equal("d.d_tou <> '' AND d.d_ku = '1'", w.Conditions)
    End Sub

    <Fact>
    Public Sub iDirect2のCSVは開始終了の行で囲み_見出しはC_明細はZ_2つめ以降の見出しの前で改ページする()
        ' Each run gets its own temporary folder, and an empty iDirect2.exe is placed in it before
        ' PathIDirect2 is pointed at it; the CSV files are then expected under its 作成 subfolder.
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "EleCsv_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strFolder)
        File.WriteAllText(Path.Combine(strFolder, "iDirect2.exe"), "")
        Using i As New IDirect2
            i.PathIDirect2 = strFolder
            For Each strFile As String In {"a.csv", "b.csv"}
                ' Two files are written with one IDirect2 object; each expected file begins with
                ' pOPEN and has no pNEW before its first header, so the page-break state starts
                ' over with each OpenCsv.
                i.OpenCsv(strFile, Path.Combine(strFolder, "TOM"))
                ' In the Auto variant, header rows get a C prefix and detail rows a Z prefix, and
                ' pNEW is written only before the second and later headers of a file.
                i.OutputCsvHeaderFooterAuto(New List(Of String) From {"東区", "1"})
                i.OutputCsvDetail(New List(Of String) From {"1", "選挙 太郎"})
                i.OutputCsvHeaderFooterAuto(New List(Of String) From {"東区", "2"})
                i.CloseCsv()
            Next
            ' The non-Auto OutputCsvHeaderFooter emits pNEW even before the first header, as the
            ' expected c.csv shows.
            i.OpenCsv("c.csv")
            i.OutputCsvHeaderFooter(New List(Of String) From {"x"})
            i.CloseCsv()
        End Using
        For Each strFile As String In {"a.csv", "b.csv"}
            Assert.Equal({"pOPEN", "C,東区,1", "Z,1,選挙 太郎", "pNEW", "C,東区,2", "pEND"},
                         File.ReadAllLines(Path.Combine(strFolder, "作成", strFile), Text.Encoding.UTF8))
        Next
        ' Read without naming an encoding, unlike the a.csv and b.csv checks above.
        Assert.Equal({"pOPEN", "pNEW", "C,x", "pEND"}, File.ReadAllLines(Path.Combine(strFolder, "作成", "c.csv")))
        ' Reached only if every assertion passed, so a failed run leaves its folder behind.
        Directory.Delete(strFolder, True)
    End Sub

    <Fact>
    Public Sub 帳票のCSV名と設計書は選挙の種類で変わり_出力先は行政区と帳票で決まる()
        ' False and True select different design files and different words in the CSV name: "投票人"
        ' here and "選挙人" below.
        Dim obj As New CPDF_閲覧名簿抄本(False)
        obj.行政区名 = "東区"
        Assert.Equal("設計_FKU_閲覧T.xlsx", obj.FileDesign)
        ' The default indexer takes a prefix and an optional number; the number is zero-padded to
        ' three digits and followed by a 14-digit timestamp.
        Assert.Matches("^PSNK_HGS0001_閲覧用投票人名簿抄本_東区_003_\d{14}\.csv$", obj("PSNK_HGS0001", 3))
        Dim obj通常 As New CPDF_閲覧名簿抄本(True)
        ' With no 行政区名 and no number, the district part is empty, which leaves two underscores in
        ' a row.
        Assert.Matches("^X_閲覧用選挙人名簿抄本__\d{14}\.csv$", obj通常("X"))

        ' Built with Path.Combine so the expected separator matches the platform.
        Assert.Equal(Path.Combine("TOM", "SNK_HKT_OUT", "PSNK_HKT0001"), New Cマスタ帳票(Cマスタ帳票.enm帳票種別.閲覧用, True).GetDirOutput("02"))
        Assert.Equal("PSNK_SNK0017", New Cマスタ帳票(Cマスタ帳票.enm帳票種別.名簿, False).GetDirOutput("03", Cマスタ帳票.DirKind.Sub2))
        Assert.Equal("PSNK_SNK0008", New Cマスタ帳票(Cマスタ帳票.enm帳票種別.名簿抄本, True).GetDirOutput("01", Cマスタ帳票.DirKind.Sub2))
        ' An unmapped district code gives an empty path rather than an exception.
        Assert.Equal("", New Cマスタ帳票(Cマスタ帳票.enm帳票種別.名簿, True).GetDirOutput("08"))
    End Sub

    <Fact>
    Public Sub 帳票の日付は元号1文字で_0埋めか詰めか空白区切り()
        ' False keeps two-digit month and day; True drops the leading zeros.
        Assert.Equal("平31年03月04日", mdl2019.DateFormatKanji1("20190304", False))
        Assert.Equal("平31年3月4日", mdl2019.DateFormatKanji1("20190304", True))
        ' Single-digit year, month and day are padded with a space to width 2 and joined by the
        ' given separator.
        Assert.Equal("令 6. 2.21", mdl2019.DateFormatKanji1Space("20240221", "."))
        Assert.Equal("令和6年2月21日", mdl2019.DateFormatKanji2Hankaku("20240221"))
        ' DateFormatSpace takes an already formatted era string, splits it on the separator and
        ' pads each part the same way.
        Assert.Equal("R 6- 2-21", mdl2019.DateFormatSpace("R6-2-21", "-"))
    End Sub

    <Fact>
    Public Sub 転出の表記は名簿と閲覧では転出と都道府県_抄本では事由名と市町村_国外コードは国外()
        Dim st As New mdl2019.st異動情報 With {.str異動事由 = "12", .str異動事由名 = "県外転出", .str異動先自治体コード = "40130",
                                              .str異動先自治体名 = "福岡市", .str異動先都道府県名 = "福岡県"}
        ' The 名簿 form replaces the reason name with 転出 and the destination with the prefecture
        ' name.
        Dim r As mdl2019.st異動情報 = mdl2019.異動情報出力編集(mdl2019.enm異動情報出力形式.名簿, st)
        Assert.Equal({"転出", "福岡県"}, {r.str異動事由名, r.str異動先自治体名})
        ' The 抄本 form keeps the reason name and the municipality name as given.
        r = mdl2019.異動情報出力編集(mdl2019.enm異動情報出力形式.抄本, st)
        Assert.Equal({"県外転出", "福岡市"}, {r.str異動事由名, r.str異動先自治体名})
        ' With this destination code, the 閲覧 form reports 国外 regardless of the names supplied.
        st.str異動先自治体コード = "48001"
        Assert.Equal("国外", mdl2019.異動情報出力編集(mdl2019.enm異動情報出力形式.閲覧, st).str異動先自治体名)
        ' For reason 41 the reason name stays as given and the destination name comes back as
        ' Nothing.
        st.str異動事由 = "41" : st.str異動事由名 = "死亡"
        r = mdl2019.異動情報出力編集(mdl2019.enm異動情報出力形式.名簿, st)
        Assert.Equal({"死亡", Nothing}, {r.str異動事由名, r.str異動先自治体名})
    End Sub

    <Fact>
    Public Sub 死亡の該当に失踪宣告が入るのは通常選挙だけ()
        ' Code '43' is part of the generated field only when CIdo is built with True.
        Assert.Contains("'43'", New CIdo(True).SqlField該当有無(CIdo.enmState._死亡該当, "_死亡者"))
        Assert.DoesNotContain("'43'", New CIdo(False).SqlField該当有無(CIdo.enmState._死亡該当, "_死亡者"))
        ' The second argument becomes the column alias at the end of the SQL fragment.
        Assert.EndsWith(" AS _DV", New CIdo(True).SqlField該当有無(CIdo.enmState._DV該当, "_DV"))
    End Sub

    <Fact>
    Public Sub 検索の生年月日は年だけ_年月だけの入力を範囲の両端にする()
        ' The culture is fixed so that parsing era-style input does not depend on the machine's
        ' settings.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ja-JP")
        ' Passing True gives the lower end of the range and False the upper end; the two are
        ' joined with a dash to check both at once.
        Dim f As Func(Of String, String) = Function(s) frm出力_閲覧名簿抄本.dateToSearch(s, True) & "-" & frm出力_閲覧名簿抄本.dateToSearch(s, False)
        Assert.Equal("19620820-19620820", f("S37.8.20"))
        ' When only year and month are given, the day becomes 00 at the lower end and 99 at the
        ' upper end, so a yyyymmdd string comparison covers the whole month.
        Assert.Equal("19620800-19620899", f("S37.8"))
        ' With only a year, the month and day become 0000 and 9999, whether the year is written as
        ' an era or in the Western calendar.
        Assert.Equal("19620000-19629999", f("昭和37年"))
        Assert.Equal("19620000-19629999", f("1962"))
        ' Blank input gives empty strings at both ends.
        Assert.Equal("-", f("  "))
    End Sub

End Class
