''' <summary>
''' 帳票出力(申請書印刷・CSV、交付通知書印刷、送付ラベル)。画面を開いてボタンを押し、印刷用データベース(給付金印刷.mdb)、
''' 帳票の代わりに 印刷出力 フォルダに書かれたテキスト、CSV、DB に書かれた日付を見る。大域変数を使うので1クラスで順に実行する。
''' </summary>
Public Class PrintingTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temporary folder named from a fresh GUID. The folder is passed to
    ''' 一時フォルダで起動 at startup and removed in Dispose.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "EturanKanriTest_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The print database and the CSV files are read from the application base directory, not from
    ''' mFolder, so Dispose deletes them there by name.
    ''' </summary>
    Private ReadOnly mApp As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Holds the text of every message box that 押す answered, in the order they appeared. Tests
    ''' check either its last entry or the whole sequence.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>
    ''' Today's date in the era format that the date fields accept. It is typed into txt振込予定日 to be
    ''' rejected, and it is expected as a field of the notification CSV.
    ''' </summary>
    Private ReadOnly mToday As String = C日付.和暦変換(Now, "gy年M月d日")

    Public Sub New()
        一時フォルダで起動(mFolder, New String() {}, New String() {})
        ' The output folder is emptied before each test, so 帳票() returns only pages that test
        ' wrote. An empty result is how a test checks that nothing was printed.
        If Directory.Exists(AccessReport.Report.OutputFolder) Then Directory.Delete(AccessReport.Report.OutputFolder, True)
        ' 世帯501:世帯主と妻(代表者 1001、支給番号 1、口座登録済)
        実行("UPDATE 項目名 SET 翻訳１ = N'給付市' WHERE 項目種別コード = '01' AND キー１ = '1'")
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[カナ氏名],[続柄コード],[続柄名],[性別],[生年月日],[定額給付額区分],[現住所郵便番号],[現住所１],[現住所２]) VALUES " &
             "(1001,0,501,N'給付　太郎',N'ｷﾕｳﾌ ﾀﾛｳ','02',N'世帯主','1','19600101','1',1000013,N'霞が関一丁目３番２号',N'郵便プラザ503室'),(1002,0,501,N'給付　花子',N'ｷﾕｳﾌ ﾊﾅｺ','03',N'妻','2','19650202','2',1000013,N'霞が関一丁目３番２号',N'郵便プラザ503室')")
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[支給番号],[代表者番号],[世帯人数],[給付額計],[状態フラグ],[審査日],[審査結果]) VALUES (0,0,501,'0000501',1,1001,2,25000,1,'2015/03/31','0')")
        実行("INSERT INTO 受付.dbo.[振込情報] VALUES (0,0,501,'1','1',1,1,'1',1234567,N'ｷﾕｳﾌ ﾀﾛｳ','0')")
        実行("INSERT INTO 受付.dbo.[銀行マスタ] VALUES ('0001','001',N'給付銀行',N'本店')")
    End Sub

    ''' <summary>印刷用データベースの1つ目の値</summary>
    Private Function 印刷DB値(ByVal strSql As String) As Object
        ' A separate connection is opened for each query and closed before returning, so the mdb
        ' file is not held open when Dispose deletes it.
        Dim con As New ADODB.Connection
        con.Open("Data Source=" & Path.Combine(mApp, "給付金印刷.mdb"))
        Dim rs As ADODB.Recordset = con.Execute(strSql)
        ' A query that returns no row gives Nothing instead of failing on Fields(0).
        Dim obj As Object = If(rs.EOF, Nothing, rs.Fields(0).Value)
        con.Close()
        Return obj
    End Function

    ''' <summary>印刷出力 フォルダに書かれた帳票(古い順)</summary>
    Private Shared Function 帳票() As String()
        ' If the folder does not exist, nothing was printed, so an empty array is returned for
        ' Assert.Empty.
        If Not Directory.Exists(AccessReport.Report.OutputFolder) Then Return New String() {}
        ' Pages are sorted by file name, and the index-based assertions depend on that order
        ' matching the print order.
        Return Directory.GetFiles(AccessReport.Report.OutputFolder).OrderBy(Function(f) f).Select(Function(f) File.ReadAllText(f)).ToArray
    End Function

    Private Shared Function 部品(Of T As Control)(ByVal frm As Form, ByVal strName As String) As T
        ' Find searches nested containers too. It throws if no control has that name, and
        ' DirectCast throws if the control is not of type T.
        Return DirectCast(frm.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>画面を出して設定を変え、ボタンを押す。出たメッセージボックスは「はい」で閉じ、文を mMessages に残す。</summary>
    Private Sub 押す(ByVal frm As Form, ByVal strボタン As String, ByVal ParamArray 設定() As String)
        ' The form is shown first so its Load handler has run before settings are changed.
        ' DoEvents then lets the pending messages run.
        If Not frm.Visible Then frm.Show()
        Application.DoEvents()
        ' 設定 is read as name/value pairs, so element i is a control name and element i + 1 is its
        ' value.
        For i As Integer = 0 To 設定.Length - 1 Step 2
            Dim ctl As Control = 部品(Of Control)(frm, 設定(i))
            If TypeOf ctl Is CheckBox Then
                ' "1" checks the box, and any other value clears it, as with "chk1_4", "0".
                DirectCast(ctl, CheckBox).Checked = (設定(i + 1) = "1")
            ElseIf TypeOf ctl Is RadioButton Then
                ' For a radio button the value is ignored; naming it always selects it, as with
                ' "optRepo1_2", "".
                DirectCast(ctl, RadioButton).Checked = True
            Else
                ctl.Text = 設定(i + 1)
            End If
        Next
        ' The click shows modal boxes on this same thread. A WinForms timer keeps ticking inside
        ' their modal loop, so it is what answers them.
        Dim tmr As New Timer With {.Interval = 20}
        AddHandler tmr.Tick, Sub()
                                 ' The open forms are copied first, because closing a box changes
                                 ' Application.OpenForms while it is being enumerated.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                     ' Only forms with this type name are answered. Any other
                                     ' modal dialog stays open and blocks PerformClick.
                                     If f.GetType.Name <> "MessageBoxForm" Then Continue For
                                     mMessages.Add(メッセージの文(f))
                                     ' Setting DialogResult on a modal form closes it and returns
                                     ' Yes to the code that showed it.
                                     f.DialogResult = DialogResult.Yes
                                 Next
                             End Sub
        tmr.Start()
        部品(Of Button)(frm, strボタン).PerformClick()
        ' The timer covers only this one click, so boxes raised later, such as on Close, are not
        ' answered.
        tmr.Stop()
        tmr.Dispose()
    End Sub

    <Fact>
    Public Sub 申請書印刷は印刷用DBを作り直して申請書と支給通知書と宛名ラベルを印刷し_発送日と送付番号を書く()
        実行("INSERT INTO 項目名 VALUES ('61','1','0',N'ラベル',N'ラベルプリンタ','1',NULL,NULL)")
        ' The form is created directly, without the menu. Without barcode properties it prints
        ' every eligible household.
        Dim frm As New frm申請書印刷
        押す(frm, "cmdPrint", "chk1_4", "1")
        frm.Close()

        ' Columns are joined with '|' so a single value checks several columns at once; the
        ' setting row is 0 with 支給通知書 for the print run.
        Assert.Equal("0|支給通知書", 印刷DB値("SELECT Set1||'|'||Set2 FROM 設定"))
        Assert.Equal("100001|給付　太郎|給付　花子|25,000円|(10000131-3-2-503dddd9)", 印刷DB値("SELECT シーケンスNo||'|'||氏名1||'|'||氏名2||'|'||給付額計||'|'||カスタマーバーコード FROM 申請書"))
        Dim strPages() As String = 帳票()
        ' There are three pages: application form, payment notice and address label. The label
        ' goes to the printer named in the 項目名 type 61 row inserted above.
        Assert.Equal(3, strPages.Length)
        Assert.StartsWith("帳票：申請書_世帯" & vbLf & "出力先：既定のプリンタ" & vbLf & "頁数：1", strPages(0))
        Assert.Contains("送付氏名1：給付　太郎", strPages(0))
        Assert.StartsWith("帳票：支給通知書", strPages(1))
        Assert.StartsWith("帳票：atena_sheet_s" & vbLf & "出力先：ラベルプリンタ", strPages(2))
        ' The first print sets 状態フラグ to 1, 発送日 to today and 送付番号 to 1.
        Assert.Equal("1|" & Now.ToString("yyyy/MM/dd") & "|1", 値("SELECT [状態フラグ]||'|'||[発送日]||'|'||[送付番号] FROM 受付.dbo.[定額給付情報]"))

        ' 個別受付の F8 と同じく世帯を渡して開くと、その世帯の再発行(再発送)になる
        frm = New frm申請書印刷 With {.pバーコード = "0000501", .p支給番号 = "0000001", .p国籍区分 = "0"}
        押す(frm, "cmdPrint")
        frm.Close()
        ' Opening with the household's barcode makes a reissue. It sets 状態フラグ 3 and 再発送日, keeps
        ' 送付番号 at 1 and sets 再送付番号 to 1.
        Assert.Equal("3|" & Now.ToString("yyyy/MM/dd") & "|1|1", 値("SELECT [状態フラグ]||'|'||[再発送日]||'|'||[送付番号]||'|'||[再送付番号] FROM 受付.dbo.[定額給付情報]"))
        ' There are two history rows, one written for each print run.
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_給付情報]")))

        ' 振込みできなかった世帯502の組戻し通知書には、振込み障害理由の番号の組戻し理由が出る。番号に理由の無い世帯には何も出ない
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[続柄名],[性別],[生年月日],[定額給付額区分],[現住所郵便番号],[現住所１]) VALUES (1003,0,502,N'組戻　三郎',N'世帯主','1','19700101','1',1000013,N'霞が関一丁目３番２号')")
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[支給番号],[代表者番号],[世帯人数],[給付額計],[状態フラグ],[振込み結果],[振込み日],[振込み障害理由]) VALUES (0,0,502,'0000502',2,1003,1,15000,8,'1','2015/03/31','1')")
        実行("INSERT INTO 項目名 VALUES ('18','1','0',N'口座解約済み',NULL,NULL,NULL,NULL)")
        ' On the first pass reason code '1' matches the 項目名 type 18 row. Each pass then sets
        ' reason '2', which has no row, and puts 状態フラグ back to 8, so the second pass expects an
        ' empty reason.
        For Each strReason As String In {"口座解約済み", ""}
            frm = New frm申請書印刷
            押す(frm, "cmdPrint", "chk1_4", "0", "chk1_3", "1", "chkKumi", "1", "txt日付開始", "平成27年3月1日")
            frm.Close()
            ' After each run the print database holds only household 502's record, because of the
            ' settings chosen.
            Assert.Equal("組戻　三郎|" & strReason, 印刷DB値("SELECT 送付氏名1||'|'||不備理由 FROM 申請書"))
            実行("UPDATE 受付.dbo.[定額給付情報] SET [振込み障害理由] = '2', [状態フラグ] = 8 WHERE [世帯コード] = 502")
        Next
    End Sub

    <Fact>
    Public Sub 申請書CSVは富士宮市はタブ区切りのUTF8に_佐倉市はカンマ区切りのUTF16に書き_シーケンス番号を残す()
        ' The first city's CSV text is kept here and read only on that pass, because the second
        ' city's run deletes that file before writing its own.
        Dim strFuji As String = ""
        For Each strCity As String In {"富士宮市", "佐倉市"}
            実行("UPDATE 項目名 SET 翻訳１ = N'" & strCity & "' WHERE 項目種別コード = '01' AND キー１ = '1'")
            Dim frm As New frm申請書印刷
            押す(frm, "cmdPrint", "chk1_4", "1", "chkCSV", "1")
            frm.Close()
            ' 佐倉市の出力は、富士宮市と同じ名前のファイルを消してから SKR_*.CSV に書く
            If strFuji = "" Then strFuji = File.ReadAllText(Path.Combine(mApp, "臨時福祉給付金申請書.CSV"))
        Next

        ' The file is tab-separated: barcode first, then the postal code with a hyphen, 1000013
        ' becoming 100-0013.
        Assert.StartsWith("0000501" & vbTab & "100-0013" & vbTab, strFuji)
        Assert.Contains("給付　花子", strFuji)
        ' The file is read as bytes so the encoding can be checked, not only the text.
        Dim bytSakura() As Byte = File.ReadAllBytes(Path.Combine(mApp, "SKR_RK10_01.CSV"))
        ' It is decoded as UTF-16 little-endian without a BOM.
        Assert.StartsWith("1,1,1,00001,0000501,", New Text.UnicodeEncoding(False, False).GetString(bytSakura))
        ' The first byte is the code of '1', which shows no byte order mark comes before the text.
        Assert.Equal(AscW("1"c), CInt(bytSakura(0)))
        ' 2回目は1回目の送付番号の次の番号
        Assert.Equal("2", 値("SELECT [申請書シーケンス番号] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1001"))
        ' The household keeps 状態フラグ 1, and its 送付番号 becomes 2 from the second run.
        Assert.Equal("1|2", 値("SELECT [状態フラグ]||'|'||[送付番号] FROM 受付.dbo.[定額給付情報]"))
        ' Output to CSV prints no report pages.
        Assert.Empty(帳票())
    End Sub

    <Fact>
    Public Sub 申請書CSVは世帯員が3行目に及んでも順に書く()
        ' Persons 1003 to 1012 are added to household 501, making 12 members in total.
        For n As Integer = 3 To 12
            実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[続柄コード],[性別],[生年月日],[定額給付額区分]) VALUES (" & (1000 + n) & ",0,501,N'世帯員" & n.ToString("00") & "','04','1','19900101','2')")
        Next
        実行("UPDATE 項目名 SET 翻訳１ = N'富士宮市' WHERE 項目種別コード = '01' AND キー１ = '1'")
        Dim frm As New frm申請書印刷
        押す(frm, "cmdPrint", "chk1_4", "1", "chkCSV", "1")
        frm.Close()
        ' 1行に5人ずつ、3行目は11人目から
        Dim strLines() As String = File.ReadAllLines(Path.Combine(mApp, "臨時福祉給付金申請書.CSV"))
        ' At five members per line, 12 members need three lines: 1–5, 6–10 and 11–12.
        Assert.Equal(3, strLines.Length)
        ' The tabs on both sides make sure the name is a whole field.
        Assert.Contains(vbTab & "世帯員11" & vbTab, strLines(2))
    End Sub

    <Fact>
    Public Sub 交付通知書印刷は交付通知書を印刷し_振込予定日と支給通知書発送日と履歴を書く()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ] = 6")
        ' The date is seven days ahead, so it passes the check that the transfer date must be
        ' later than today.
        Dim str振込予定日 As String = C日付.和暦変換(Now.AddDays(7), "gy年M月d日")
        Dim frm As New frm交付決定書印刷
        押す(frm, "cmdPrint", "chk1_1", "1", "txt日付開始", "平成27年3月1日", "txt振込予定日", str振込予定日)
        frm.Close()

        ' Set1 is 0 for a printer run; the PDF run in the next test expects 1.
        Assert.Equal("0|交付予定通知書", 印刷DB値("SELECT Set1||'|'||Set2 FROM 設定"))
        Assert.Equal("100001|0000501|給付　太郎|25,000円|" & str振込予定日 & "|給付銀行　本店|普通|1234567|(10000131-3-2-503dddd9)",
                     印刷DB値("SELECT バーコード||'|'||照会番号||'|'||送付氏名1||'|'||給付額計||'|'||振込予定日||'|'||金融機関名||'|'||口座種目||'|'||口座番号||'|'||カスタマーバーコード FROM 交付通知書"))
        Assert.StartsWith("帳票：交付予定通知書", 帳票().Single)
        ' The transfer date is stored in database format, and 支給通知書発送日 becomes today.
        Assert.Equal(Now.AddDays(7).ToString("yyyy/MM/dd") & "|" & Now.ToString("yyyy/MM/dd"),
                     値("SELECT [振込み予定日]||'|'||[支給通知書発送日] FROM 受付.dbo.[定額給付情報]"))
        ' The print writes one history row.
        Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_給付情報]")))
    End Sub

    <Fact>
    Public Sub 交付通知書のPDF用は印刷用DBだけを作り_明細のCSVは世帯の後に対象者を並べる()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ] = 6")
        Dim frm As New frm交付決定書印刷
        押す(frm, "cmdPreview", "chk1_1", "1", "txt日付開始", "平成27年3月1日", "chkPDF", "1")
        ' Preview with chkPDF only fills the print database and reports this by a message.
        Assert.Equal("印刷用データ出力が終了しました", mMessages.Last)
        Assert.Equal("1|交付決定通知書", 印刷DB値("SELECT Set1||'|'||Set2 FROM 設定"))
        Assert.Equal(1L, CLng(印刷DB値("SELECT COUNT(*) FROM 交付通知書")))
        ' No report pages are written for PDF output.
        Assert.Empty(帳票())

        押す(frm, "cmdPrint", "chkPDF", "0", "chkCSV", "1", "optRepo1_2", "")
        frm.Close()
        ' The CSV path reports by message instead of printing.
        Assert.Equal("支給通知書用CSVファイルを出力しました", mMessages.Last)
        ' The address field joins the city name from 項目名 type 01 with 現住所１. It is followed by
        ' today's date and the review date in era format.
        Assert.Equal({"0000501", "100-0013", "給付市霞が関一丁目３番２号", "郵便プラザ503室", "給付　太郎", "25,000円", mToday, "平成27年3月31日"},
                     File.ReadAllText(Path.Combine(mApp, "臨時福祉給付金支給通知書.CSV")).Split(vbTab).Take(8))
        ' After the household fields come the members: name, relationship and 基本 or 加算 for each,
        ' and the line ends with CRLF.
        Assert.EndsWith(vbTab & "給付　太郎" & vbTab & "世帯主" & vbTab & "基本" & vbTab & "給付　花子" & vbTab & "妻" & vbTab & "加算" & vbCrLf,
                        File.ReadAllText(Path.Combine(mApp, "臨時福祉給付金支給通知書.CSV")))
    End Sub

    <Fact>
    Public Sub 今日までの振込予定日と該当の無い条件は断り_何も書かない()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ] = 6")
        Dim frm As New frm交付決定書印刷
        押す(frm, "cmdPrint", "chk1_1", "1", "txt日付開始", "平成27年3月1日", "txt振込予定日", mToday)
        frm.Close()
        Dim frm2 As New frm申請書印刷
        押す(frm2, "cmdPrint", "chk1_4", "1")
        frm2.Close()

        ' Comparing the whole list shows these two refusals were the only messages, and that they
        ' came in this order.
        Assert.Equal({"振込予定日は今日より後の日付を指定してください", "該当する給付情報が取得できませんでした"}, mMessages)
        Assert.Empty(帳票())
        ' The rejected transfer date was not written, so the column is still NULL.
        Assert.True(IsDBNull(値("SELECT [振込み予定日] FROM 受付.dbo.[定額給付情報]")))
    End Sub

    <Fact>
    Public Sub 個別受付のF7は世帯の送付ラベルを印刷する()
        ' The constructor takes a person number, 1001, whose household is 501.
        Dim frm As New frm個別受付(1001)
        frm.Show()
        Application.DoEvents()
        ' 利用者と同じく F7 キーを押す(使えないボタンならキーも効かない)
        キー(frm, Keys.F7)
        frm.Close()

        ' Single fails unless exactly one page was written.
        Dim strLabel As String = 帳票().Single
        Assert.StartsWith("帳票：rpt_label70" & vbLf & "出力先：既定のプリンタ", strLabel)
        ' Each line is matched with its trailing vbLf so a longer value cannot pass.
        For Each strLine As String In {"バーコード：0000501", "送付氏名1：給付　太郎", "住所1：霞が関一丁目３番２号", "カスタマーバーコード：(10000131-3-2-503dddd9)"}
            Assert.Contains(strLine & vbLf, strLabel)
        Next
    End Sub

    <Theory>
    <InlineData("1000013", "東京都千代田区霞が関1丁目3番2号", "　郵便プラザ503室", "(10000131-3-2-503dddd9)")>
    <InlineData("1980036", "東京都青梅市河辺町十一丁目六番地一号", "　郵便タワー601", "(198003611-6-1-601dddh)")>
    <InlineData("2730024", "千葉県鎌ケ谷市右京塚　東３丁目－２０－５", "　郵便・Ａ＆ｂコーポＢ６０４号", "(27300243-20-5a1604ddf)")>
    <InlineData("1100016", "東京都台東区台東5-6-3", "　ABCビル10F", "(11000165-6-3-10ddddd9)")>
    Public Sub カスタマバーコードは住所表示番号を抜き出し13けたに揃えてチェックデジットを付ける(ByVal str郵便 As String, ByVal str住所1 As String, ByVal str住所2 As String, ByVal strExpected As String)
        ' The module function is called directly, with no form involved.
        Assert.Equal(strExpected, mdlACPrin.CBar処理(str郵便, str住所1, str住所2))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Forms left open by a failed test are closed, using a copy of the list because closing
        ' changes it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            f.Close()
        Next
        ' The global database is closed before its files and folder are deleted.
        If gobjDB IsNot Nothing Then gobjDB.CloseDataBase()
        For Each strFile As String In {"臨時福祉給付金申請書.CSV", "SKR_RK10_01.CSV", "臨時福祉給付金支給通知書.CSV", "給付金印刷.mdb"}
            File.Delete(Path.Combine(mApp, strFile))
        Next
        ' An IOException while deleting the folder is ignored, which leaves the temporary folder
        ' behind.
        Try
            Directory.Delete(mFolder, True)
        Catch ex As IOException
        End Try
    End Sub

End Class
