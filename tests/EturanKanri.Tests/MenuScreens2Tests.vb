''' <summary>
''' メニューのデータ連携・帳票出力の画面(ホストデータ取り込み、口座データ取り込み、給付情報作成、振込データ出力、帳票)と閲覧名簿抄本出力。
''' 画面を開いてボタンを押し、出るメッセージには「はい」で答える。大域変数を使うので1クラスで順に実行する。
''' </summary>
Public Class MenuScreens2Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder through the per-test instance, and the constructor passes this
    ''' folder as DefaultFileSave.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "EturanKanriTest_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>
    ''' Code page 932 (Shift_JIS) is used to write the import files and to read the transfer file
    ''' back.
    ''' </summary>
    Private Shared ReadOnly mSJIS As Text.Encoding = Text.Encoding.GetEncoding(932)

    Public Sub New()
        一時フォルダで起動(mFolder, {"DefaultFileSave=" & mFolder}, New String() {})
    End Sub

    ''' <summary>画面を出してボタンを押す。その間に出たメッセージボックスは「はい」で閉じ、文を mMessages に残す。</summary>
    Private Sub 押す(ByVal frm As Form, ByVal strボタン As String)
        ' Unlike the menu-driven helper in MenuScreens1Tests, this timer only answers message
        ' boxes; the screen itself is operated directly here.
        Dim tmr As New Timer With {.Interval = 20}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                     If f.GetType.Name <> "MessageBoxForm" Then Continue For
                                     mMessages.Add(メッセージの文(f))
                                     f.DialogResult = DialogResult.Yes
                                 Next
                             End Sub
        tmr.Start()
        ' The form is shown modelessly, and DoEvents lets its load-time handlers run before the
        ' button is looked up; any message box they raise is answered by the timer.
        frm.Show()
        Application.DoEvents()
        Dim btn As Button = DirectCast(frm.Controls.Find(strボタン, True)(0), Button)
        ' The button is forced on because PerformClick does nothing for a disabled button.
        btn.Enabled = True
        ' Returns only after the click handler finishes, including any modal message boxes that
        ' the timer closes.
        btn.PerformClick()
        ' Stopping here means a message box shown later in the test is not answered.
        tmr.Stop()
        tmr.Dispose()
    End Sub

    ''' <summary>ホストデータの1行(取り込み項目の順、指定の無い項目は空)</summary>
    Private Shared Function 住民行(ByVal ParamArray pairs() As String) As String
        ' The array has one slot per import item, so every generated line has exactly that many
        ' fields; a name not in the list gives index -1 and throws.
        Dim items(Cホストデータ管理.取り込み項目.Length - 1) As String
        For i As Integer = 0 To pairs.Length - 1 Step 2
            items(Array.IndexOf(Cホストデータ管理.取り込み項目, pairs(i))) = pairs(i + 1)
        Next
        ' Items that were not set are Nothing and are written as empty fields.
        Return String.Join(",", items.Select(Function(x) If(x, "")))
    End Function

    Private Sub 住民を入れる()
        ' 世帯501：世帯主(扶養主)と妻、世帯503：扶養主フラグの無い世帯主、世帯504：対象者なし
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[続柄コード],[扶養主フラグ],[生年月日],[定額給付額区分],[バーコード],[現住所郵便番号],[現住所１]) VALUES " &
             "(1001,0,501,N'給付　太郎','02','FN','19600101','1','0000501',1234567,N'本町１'),(1002,0,501,N'給付　花子','03',NULL,'19650202','2',NULL,1234567,N'本町１')," &
             "(1005,1,503,N'外国　一郎','02',NULL,'19700505','1','0000503',NULL,N'北町３'),(1006,0,504,N'対象外　某','02','FN','19700101','3',NULL,NULL,NULL)")
    End Sub

    <Fact>
    Public Sub ホストデータ取り込みは住民を追加し更新し_読めない行はログに書いて飛ばす()
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名]) VALUES (1002,0,501,N'旧姓　花子')")
        Dim strFile As String = Path.Combine(mFolder, "host.csv")
        ' In order: one new person, one update of the person inserted above, a line with only
        ' three fields, and a line with invalid values.
        File.WriteAllLines(strFile, {
            住民行("個人番号", "1001", "国籍区分", "0", "世帯コード", "501", "漢字氏名", "給付　太郎", "生年月日", "19600101", "在留始期", "20100401"),
            住民行("個人番号", "1002", "国籍区分", "0", "世帯コード", "501", "漢字氏名", "給付　花子", "現住所郵便番号", "1234567"),
            "1003,0,502",
            住民行("個人番号", "1004", "国籍区分", "2", "世帯コード", "50X", "生年月日", "19991350")}, mSJIS)

        Dim frm As New frmホストデータ取り込み(Cホストデータ管理.取り込みデータ種別enum.住基異動データ)
        frm.Controls.Find("txtファイル", True)(0).Text = strFile
        押す(frm, "cmd取り込み")

        ' The last message carries the totals: 1 new, 1 updated and 2 errors.
        Assert.Contains("新規 1件　更新 1件　エラー 2件", mMessages.Last)
        Assert.Equal("2010/04/01", CDate(値("SELECT [在留始期] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1001")).ToString("yyyy/MM/dd"))
        Assert.Equal("給付　花子", 値("SELECT [漢字氏名] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1002"))
        Assert.Equal(1234567L, CLng(値("SELECT [現住所郵便番号] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1002")))
        ' A history row is written for each person added or updated, and none for rejected lines.
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_個人情報]")))
        ' The newest log is picked by the largest file name.
        Dim strLog As String = File.ReadAllText(Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log"), "異動データ取り込み*.log").Max)
        ' The three-field line is reported with the expected count (72) and its actual count.
        Assert.Contains("項目数が72ではありません（3）", strLog)
        ' The fourth line is logged once per invalid field: nationality 2, a non-numeric household
        ' code and a birth date with month 13.
        Assert.Contains("列:2" & vbTab & "国籍区分", strLog)
        Assert.Contains("列:3" & vbTab & "世帯コード" & vbTab & "データ「50X」" & vbTab & "エラー内容「数値ではありません」", strLog)
        Assert.Contains("生年月日" & vbTab & "データ「19991350」", strLog)
        frm.Close()
    End Sub

    <Fact>
    Public Sub 給付情報作成は給付情報の無い世帯に給付額と代表者を入れ_二度目は作る世帯が無い()
        住民を入れる()
        ' Runs twice with a fresh form each time; the second run finds no household left to
        ' create.
        For intRun As Integer = 1 To 2
            Dim frm As New frm給付情報作成
            押す(frm, "cmd給付情報作成")
            frm.Close()
        Next
        ' Each run leaves two messages, and the second message of each run is the result.
        Assert.Equal("給付情報作成処理が終了しました（2世帯）", mMessages(1))
        Assert.Equal("給付情報を作成する世帯がありません", mMessages(3))
        ' 世帯主(扶養主)が代表者、対象者の給付額の合計。いなければ最初の対象者。対象者のいない世帯は作らない
        Assert.Equal("0|501|0000501|1001|2|25000|0", 値("SELECT [国籍区分]||'|'||[世帯コード]||'|'||[バーコード]||'|'||[代表者番号]||'|'||[世帯人数]||'|'||[給付額計]||'|'||[状態フラグ] FROM 受付.dbo.[定額給付情報] WHERE [世帯コード]=501"))
        ' Household 503 has no FN flag, so its first eligible member becomes the representative.
        Assert.Equal("1|503|1005|1|10000", 値("SELECT [国籍区分]||'|'||[世帯コード]||'|'||[代表者番号]||'|'||[世帯人数]||'|'||[給付額計] FROM 受付.dbo.[定額給付情報] WHERE [世帯コード]=503"))
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[定額給付情報]")))
        ' One history row is written for each household created.
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_給付情報]")))
    End Sub

    <Fact>
    Public Sub 口座データ取り込みは照会番号の世帯に口座を登録し_登録できない行はログに書く()
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[給付額計],[状態フラグ]) VALUES (0,0,501,'0000501',25000,1),(0,1,503,'503',10000,0),(0,0,505,'0000505',10000,8)")
        実行("INSERT INTO 受付.dbo.[銀行マスタ] VALUES ('0001','001',N'銀行',N'本店')")
        Dim strFile As String = Path.Combine(mFolder, "koza.csv")
        File.WriteAllLines(strFile, {
            "0000501,0001,001,1,7654321,,,,ｷﾕｳﾌ ﾀﾛｳ", "0000501,0001,001,1,1234567,,,,ｷﾕｳﾌ ﾀﾛｳ", "0000503,,,,,,10180,12345671,ｶﾞｲｺｸ ｲﾁﾛｳ",
            "0000999,0001,001,1,1,,,,X", "0000501,0002,001,1,1,,,,X", "0000505,0001,001,1,1,,,,X", "0000501,0001,001,1,12A,,,,X", "0000501,0001"}, mSJIS)

        ' The screen is opened with 日本人, yet the line for household 503, whose nationality is 1,
        ' is registered as well.
        Dim frm As New frm口座情報取り込み(C選挙人台帳管理.国籍区分enum.日本人)
        frm.Controls.Find("txtファイル", True)(0).Text = strFile
        押す(frm, "cmd取り込み")
        frm.Close()

        ' The totals are 2 registered and 6 errors.
        Assert.Contains("登録 2件　エラー 6件", mMessages.Last)
        ' The first account line for household 501 is kept, and the later line with a different
        ' number does not replace it.
        Assert.Equal("1|1|1|1|7654321|ｷﾕｳﾌ ﾀﾛｳ|0", 値("SELECT [支給方法区分]||'|'||[金融機関コード]||'|'||[支店コード]||'|'||[口座種類コード]||'|'||[口座番号]||'|'||[口座名義人カナ]||'|'||[削除フラグ] FROM 受付.dbo.[振込情報] WHERE [世帯コード]=501"))
        ' A line with empty bank columns is stored as method 2 with bank code 9900 and the given
        ' branch and account.
        Assert.Equal("2|9900|10180|12345671", 値("SELECT [支給方法区分]||'|'||[金融機関コード]||'|'||[支店コード]||'|'||[口座番号] FROM 受付.dbo.[振込情報] WHERE [国籍区分]=1 AND [世帯コード]=503"))
        ' Both registered households move to flag 6 with payment method '1'.
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[定額給付情報] WHERE [状態フラグ]=6 AND [給付方法]='1'")))
        Dim strLog As String = File.ReadAllText(Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log"), "口座データ取り込み*.log").Max)
        For Each strError As String In {"照会番号の給付情報がありません", "銀行マスタにありません", "口座を登録できない状態です（状態フラグ 8）", "列:5" & vbTab & "口座番号", "項目数が9ではありません（2）"}
            Assert.Contains(strError, strLog)
        Next
        ' 登録済みと違う口座の行は登録しないが、強制登録不可とは書かない
        Assert.Matches("\t行2 \t.*\r?\n.*取り込みデータと相違あり", strLog)
    End Sub

    ''' <summary>名簿の DB は無いので、申出・閲覧者・閲覧範囲・詳細設定の表だけを作る</summary>
    Private Shared Sub 申出の表を作る()
        実行("CREATE TABLE E_SENSIN (s_sday VARCHAR(8), s_renban INT, s_ku VARCHAR(2), s_houcd VARCHAR(2), s_mna NVARCHAR(40), s_mad NVARCHAR(40), s_sna NVARCHAR(40), s_sad NVARCHAR(40), s_mokuteki NVARCHAR(40), s_hanni NVARCHAR(40))")
        実行("CREATE TABLE E_SENETU (e_sday VARCHAR(8), e_renban INT, e_erenban INT, e_name NVARCHAR(40), e_ad NVARCHAR(40))")
        実行("CREATE TABLE E_SENHAN (h_sday VARCHAR(8), h_renban INT, h_hannikbn VARCHAR(1), h_hannicd VARCHAR(10))")
        ' These view names are created as plain tables with the same three columns, so the form's
        ' lookups find empty data.
        For Each strView As String In {"vSENCOM_投票区", "vSENCOM_町丁目", "vSENCOM_詳細設定"}
            実行("CREATE TABLE " & strView & " (c_key VARCHAR(10), c_data NVARCHAR(40), c_sb1 NVARCHAR(40))")
        Next
        実行("INSERT INTO E_SENSIN VALUES ('20150401', 1, '01', '01', N'申出者', N'本町', N'責任者', N'本町', N'調査', N'全域')")
        実行("INSERT INTO E_SENHAN VALUES ('20150401', 1, '1', '001')")
    End Sub

    <Fact>
    Public Sub 閲覧名簿抄本出力は抄本の申出を開くと申出の範囲で名簿を検索する()
        申出の表を作る()
        ' The application date and number are set before Show so that the form loads that
        ' application.
        Dim frm As New frm閲覧名簿抄本出力 With {.申請日 = "20150401", .申請連番 = "1"}
        押す(frm, "cmd検索")
        frm.Close()

        ' 開いた時と検索ボタンの2回とも、入力を求めずに名簿の検索まで進む(ここでは名簿の表が無いと知らせる)
        Assert.Equal({"名簿データの検索でエラーが発生しました。", "名簿データの検索でエラーが発生しました。"}, mMessages.Select(Function(m) m.Split(vbCr)(0)))
    End Sub

    <Fact>
    Public Sub 閲覧名簿抄本の出力画面は貼り付けた数字でない抽出人数を入力の誤りとする()
        申出の表を作る()
        ' The first search runs with valid input before the pasted value is tried.
        Dim frm As New frm出力_閲覧名簿抄本 With {.申請日 = "20150401", .申請連番 = "1"}
        押す(frm, "cmd検索")
        ' "10件" contains non-digits, so the second search is refused.
        frm.Controls.Find("txt抽出人数", True)(0).Text = "10件"
        押す(frm, "cmd検索")
        frm.Close()
        Assert.Equal("検索条件の入力を確認してください。", mMessages.Last)
    End Sub

    <Fact>
    Public Sub 行政区別の項目名登録は項目種別のマスタが無ければそう知らせる()
        実行("CREATE TABLE E_SENCOM (c_hd VARCHAR(2), c_id VARCHAR(2), c_key VARCHAR(10), c_skey VARCHAR(10), c_sskey VARCHAR(10), c_data NVARCHAR(40))")
        ' E_SENCOM is created empty, so the form reports the missing master while loading, before
        ' 戻る is pressed.
        Dim frm As New frm項目名登録行政区
        押す(frm, "cmd戻る")
        Assert.Equal({"項目種別名のマスタデータが登録されていません。"}, mMessages.Select(Function(m) m.Split(vbCr)(0)))
    End Sub

    <Fact>
    Public Sub 振込データ出力は口座登録済の世帯をファイルに書いて作成済にし_無ければファイルを作らない()
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[給付額計],[状態フラグ]) VALUES (0,0,501,'0000501',25000,6),(0,1,503,'0000503',10000,6),(0,0,506,'0000506',10000,5)")
        実行("INSERT INTO 受付.dbo.[振込情報] ([種別コード],[国籍区分],[世帯コード],[支給方法区分],[金融機関コード],[支店コード],[口座種類コード],[口座番号],[口座名義人カナ],[削除フラグ]) VALUES " &
             "(0,0,501,'1',1,1,'1',1234567,'ｷﾕｳﾌ ﾀﾛｳ','0'),(0,1,503,'2',9900,10180,NULL,2345671,'ｶﾞｲｺｸ','0'),(0,0,506,'1',1,1,'1',1,'X','0')")
        ' The expected path comes from the DefaultFileSave setting passed in the constructor.
        Dim strFile As String = Path.Combine(mFolder, "振込データ.csv")
        ' After the first run both households are at flag 7, so the second run finds nothing and
        ' writes no file.
        For intRun As Integer = 1 To 2
            Dim frm As New frm振込データ出力
            Assert.Equal(strFile, frm.Controls.Find("txtファイル", True)(0).Text)
            ' The era date in the input is written to the file as yyyymmdd.
            frm.Controls.Find("txt振込予定日", True)(0).Text = "令和8年4月10日"
            押す(frm, "cmd出力")
            frm.Close()
            If intRun = 1 Then
                ' Household 506, at flag 5, is left out; bank and branch codes are zero-padded, a
                ' NULL account type gives an empty field, and the post-office account is padded to
                ' 8 digits.
                Assert.Equal({"501,0000501,1,0001,001,1,1234567,ｷﾕｳﾌ ﾀﾛｳ,25000,20260410", "503,0000503,2,9900,10180,,02345671,ｶﾞｲｺｸ,10000,20260410"}, File.ReadAllLines(strFile, mSJIS))
                ' The file is deleted so that the absence check after the second run means
                ' something.
                File.Delete(strFile)
            End If
        Next
        Assert.Equal("振込データを出力する世帯がありません", mMessages.Last)
        Assert.False(File.Exists(strFile))
        ' Only the two exported households moved to flag 7, and each got one history row.
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[定額給付情報] WHERE [状態フラグ]=7 AND [振込み予定日]='2026/04/10'")))
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_給付情報]")))
    End Sub

    ''' <summary>世帯501(受付・審査OK・振込・返金対象)、503(外国人・審査NG・返金済)、507(申請書発送済・送付先あり)</summary>
    Private Sub 帳票の世帯を入れる()
        住民を入れる()
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[続柄コード],[生年月日],[定額給付額区分],[現住所郵便番号],[現住所１],[送付先郵便番号],[送付先住所１],[送付先住所２]) VALUES " &
             "(1007,0,507,N'未申請　三郎','02','19500303','1',2223333,N'南町５',4445555,N'送付先町１－２－３',N'コーポ１０１')")
        実行("UPDATE 受給者.dbo.[個人情報] SET [臨時給付返金フラグ]='1' WHERE [個人番号] IN (1002,1005)")
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[代表者番号],[世帯人数],[給付額計],[状態フラグ],[発送日],[受付日],[受付場所コード],[審査日],[審査結果],[不備理由],[振込み日],[振込み結果],[返金対象登録日],[返金理由],[返金日]) VALUES " &
             "(0,0,501,'0000501',1001,2,25000,8,'2026/03/20','2026/04/01','1','2026/04/02','0',NULL,'2026/04/10','0','2026/04/15','1',NULL)," &
             "(0,1,503,'0000503',1005,1,10000,5,'2026/03/20','2026/04/01','1','2026/04/02','1','1',NULL,NULL,NULL,NULL,'2026/04/20')," &
             "(0,0,507,'0000507',1007,1,10000,1,'2026/03/20',NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL,NULL)")
        実行("INSERT INTO 受付.dbo.[振込情報] ([種別コード],[国籍区分],[世帯コード],[支給方法区分]) VALUES (0,0,501,'1')")
        実行("UPDATE 受付.dbo.[項目名] SET [翻訳１]=N'○○市' WHERE [項目種別コード]='01' AND [キー１]='1'")
        ' 印刷用データベースの雛形は Schema から作りなおさせる
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "給付金印刷.org"))
    End Sub

    ''' <summary>帳票の画面で期間(令和8年3月1日～4月30日)と発送日(5月1日)を入れて印刷し、印刷出力の新しいファイルを返す(無ければ Nothing)。</summary>
    Private Function 帳票を印刷(ByVal frm As Form, ByVal str開始日 As String) As String
        ' Reports are written to AccessReport's output folder, so new files are detected by
        ' comparing counts.
        Dim strFolder As String = AccessReport.Report.OutputFolder
        Directory.CreateDirectory(strFolder)
        ' If the count is unchanged after printing, the function returns Nothing.
        Dim intFiles As Integer = Directory.GetFiles(strFolder).Length
        frm.Controls.Find("txt日付開始", True)(0).Text = str開始日
        frm.Controls.Find("txt日付終了", True)(0).Text = "令和8年4月30日"
        frm.Controls.Find("txt発送日", True)(0).Text = "令和8年5月1日"
        押す(frm, "cmdPrint")
        frm.Close()
        If Directory.GetFiles(strFolder).Length = intFiles Then Return Nothing
        ' The newest report is picked by the largest file name.
        Return File.ReadAllText(Directory.GetFiles(strFolder).Max)
    End Function

    ''' <summary>
    ''' Each case lists text fragments expected in the output and, for notices only, the column that
    ''' should receive the dispatch date.
    ''' </summary>
    <Theory>
    <InlineData("frm受付状況印刷", "帳票：受付状況一覧|頁数：2|受付日：令和8年4月1日|氏名：給付　太郎|受付場所：受付窓口|給付額計：25000|氏名：外国　一郎", "")>
    <InlineData("frm受付状況詳細印刷", "帳票：受付状況詳細|頁数：3|氏名：給付　花子|生年月日：昭和40年02月02日|給付額：15000", "")>
    <InlineData("frm支給状況印刷", "帳票：支給状況一覧|頁数：1|振込み日：令和8年4月10日|支給方法：銀行振込|振込み結果：正常", "")>
    <InlineData("frm宛名ラベル印刷", "帳票：atena_sheet_s|頁数：3|送付氏名1：未申請　三郎|郵便番号：444-5555|住所1：送付先町１－２－３|住所2：コーポ１０１|カスタマーバーコード：(4445555", "")>
    <InlineData("frm審査済一覧印刷", "帳票：審査済一覧|頁数：1|氏名：外国　一郎|審査結果：審査NG|不備理由：記載不備", "")>
    <InlineData("frm申請勧奨通知書", "帳票：申請勧奨通知書|頁数：1|送付氏名1：未申請　三郎|市区町村名：○○市|発送日：令和8年5月1日", "勧奨通知送付日")>
    <InlineData("frm返金依頼書", "帳票：返金依頼書|頁数：1|送付氏名1：給付　太郎|返金額：15000|返金理由：1", "返金依頼書発送日")>
    <InlineData("frm返金受領書", "帳票：返金受領書|頁数：1|送付氏名1：外国　一郎|返金額：10000|返金日：令和8年4月20日", "返金受領書発送日")>
    Public Sub 帳票は期間と条件に合う世帯を印刷し_通知書は世帯に発送日を記録する(ByVal strForm As String, ByVal strExpected As String, ByVal str記録列 As String)
        帳票の世帯を入れる()
        ' The form is created by type name from the assembly that holds frm帳票印刷ベース, in the
        ' EturanKanri namespace.
        Dim frm As Form = DirectCast(Activator.CreateInstance(GetType(frm帳票印刷ベース).Assembly.GetType("EturanKanri." & strForm)), Form)
        ' 審査済一覧は審査NGだけを選ぶ
        If strForm = "frm審査済一覧印刷" Then DirectCast(frm.Controls.Find("chk3_1", True)(0), CheckBox).Checked = False
        ' Every case uses the same start date, so the same households fall within the period.
        Dim strOut As String = 帳票を印刷(frm, "令和8年3月1日")
        For Each strLine As String In strExpected.Split("|"c)
            Assert.Contains(strLine, strOut)
        Next
        ' List reports record nothing; each notice writes its dispatch date to exactly one
        ' household and adds one history row.
        If str記録列.Length > 0 Then
            Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[定額給付情報] WHERE [" & str記録列 & "]='2026/05/01'")))
            Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_給付情報]")))
        End If
    End Sub

    <Fact>
    Public Sub 期間に世帯が無ければ帳票は出力しない()
        帳票の世帯を入れる()
        ' This later start leaves no household in the period for a refund request, so nothing is
        ' printed.
        Assert.Null(帳票を印刷(New frm返金依頼書, "令和8年4月16日"))
        Assert.Equal("出力対象のデータがありません", mMessages.Last)
        ' No dispatch date is recorded when nothing was printed.
        Assert.Equal(0L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[定額給付情報] WHERE [返金依頼書発送日] IS NOT NULL")))
    End Sub

    ''' <summary>
    ''' Closes the database and removes the folder after each test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        データベースを閉じてフォルダを消す(mFolder)
    End Sub

End Class
