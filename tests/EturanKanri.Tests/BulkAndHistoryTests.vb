''' <summary>
''' 一括受付・状況監視・処理履歴・給付情報/名簿データの画面。メニューのボタンで画面を開き、
''' 入力してボタンを押す。出るメッセージには「はい」で答える。大域変数を使うので1クラスで順に実行する。
''' </summary>
Public Class BulkAndHistoryTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder, named with a GUID in "N" format (no hyphens),
    ''' so no two test runs share files; it is passed to the startup helper as the Excel folder and
    ''' removed in Dispose.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "EturanKanriTest_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Holds the text of every message box the watcher closed, in the order they appeared; tests
    ''' check the first, the last, or the ones filtered by wording. xUnit makes a new class instance
    ''' for each test, so the list starts empty for every test.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>メッセージ以外のモーダル画面が開いたときにする操作(画面の型名→操作)</summary>
    Private ReadOnly mDialogs As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' The timer raises Tick through the UI message loop, so it keeps firing while ShowDialog, a
    ''' message box or DoEvents is pumping messages; that is what lets the tests answer modal forms
    ''' at all.
    ''' </summary>
    Private ReadOnly mTimer As New Timer With {.Interval = 20}
    ''' <summary>
    ''' Holds an exception thrown by a dialog action. The action runs from the message loop, where
    ''' the test method cannot catch it, so it is parked here for メニューから to rethrow.
    ''' </summary>
    Private mError As Exception

    ''' <summary>
    ''' Per-test setup. Household 501 has two people and 502 has one, both with 状態フラグ 1. Household
    ''' 503 has 状態フラグ 8 with 振込み結果 '0'. The watcher is started last, so it only handles what a test
    ''' itself opens.
    ''' </summary>
    Public Sub New()
        一時フォルダで起動(mFolder, {"ExcelFolder=" & mFolder}, {"管理情報更新可=1"})
        ' 世帯501(発送済)：世帯主と妻、502(発送済)：1人、503：振込済(一括の対象外)
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[カナ氏名],[性別],[続柄コード],[扶養主フラグ],[生年月日],[定額給付額区分],[バーコード]) VALUES " &
             "(1001,0,501,N'給付　太郎',N'キュウフ　タロウ','1','02','FN','19600101','1','0000501'),(1002,0,501,N'給付　花子',N'キュウフ　ハナコ','2','03',NULL,'19650202','2',NULL)," &
             "(1003,0,502,N'受付　次郎',N'ウケツケ　ジロウ','1','02','FN','19700101','1','0000502'),(1004,0,503,N'振込　三郎',N'フリコミ　サブロウ','1','02','FN','19700101','1','0000503')")
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[代表者番号],[世帯人数],[給付額計],[状態フラグ],[振込み結果]) VALUES " &
             "(0,0,501,'0000501',1001,2,25000,1,NULL),(0,0,502,'0000502',1003,1,10000,1,NULL),(0,0,503,'0000503',1004,1,10000,8,'0')")
        ' メニューが作る機能フラグ(受付・審査OK・審査NG・支給区分選択)を使う設定にする
        Using menu As New frmメインメニュー
            ' Showing the menu runs its Load, and the function flag rows exist only after that;
            ' the UPDATE that follows depends on this order. Using disposes the menu again
            ' straight away.
            menu.Show()
        End Using
        実行("UPDATE 受付.dbo.[項目名] SET [属性１]='1' WHERE [項目種別コード]='41'")
        ' From here on, each 20 ms tick closes any open message box and runs the action registered
        ' for any open modal form.
        AddHandler mTimer.Tick, AddressOf 見張り
        mTimer.Start()
    End Sub

    ''' <summary>画面を出してボタンを押す。</summary>
    Private Shared Sub 押す(ByVal frm As Form, ByVal strボタン As String)
        ' PerformClick raises Click only when the button can be selected, which needs its form
        ' shown; showing the form here keeps the click from being silently ignored.
        If Not frm.Visible Then frm.Show()
        ' Lets pending messages such as Load and layout be processed before the click.
        Application.DoEvents()
        ' Find searches nested containers; indexing (0) throws when no control has that name, so a
        ' renamed button fails the test instead of being skipped.
        DirectCast(frm.Controls.Find(strボタン, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>モーダルのメッセージボックスは「はい」で閉じて文を mMessages に残し、mDialogs にある画面はその操作をする。</summary>
    Private Sub 見張り(ByVal sender As Object, ByVal e As EventArgs)
        ' Works on a snapshot, because closing or opening forms changes OpenForms while it is
        ' being enumerated.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            ' Message boxes are recognised only by this exact runtime type name.
            If f.GetType.Name = "MessageBoxForm" Then
                mMessages.Add(メッセージの文(f))
                ' Setting DialogResult on a modal form ends its ShowDialog, so every box is
                ' answered Yes and confirmation prompts always take the proceeding path.
                f.DialogResult = DialogResult.Yes
            ElseIf f.Modal AndAlso mDialogs.ContainsKey(f.GetType.Name) Then
                Dim act As Action(Of Form) = mDialogs(f.GetType.Name)
                ' The action is removed before it runs, so later ticks do not start it again while
                ' the form is still open. メニューから also relies on the removal to prove that the form
                ' appeared.
                mDialogs.Remove(f.GetType.Name)
                ' 見張りの外で(画面のメッセージループから)操作し、その間のメッセージボックスも見張る
                f.BeginInvoke(Sub()
                                  Try
                                      act(f)
                                  Catch ex As Exception
                                      ' Cancelling closes the form so that ShowDialog returns;
                                      ' otherwise a failing action would leave the test hanging
                                      ' with the form open.
                                      mError = ex
                                      f.DialogResult = DialogResult.Cancel
                                  End Try
                              End Sub)
            End If
        Next
    End Sub

    ''' <summary>メニューのボタンで画面を開き(使えるボタンであること)、開いた画面で act をする。act は画面を閉じる。</summary>
    Private Sub メニューから(ByVal strボタン As String, ByVal strForm As String, ByVal act As Action(Of Form))
        ' A fresh menu is shown for every call, so the enabled state of its buttons reflects the
        ' function flags as they are at that moment.
        Dim menu As New frmメインメニュー
        menu.Show()
        Dim btn As Control = menu.Controls.Find(strボタン, True)(0)
        ' Flags set to '0' disable menu buttons, as 機能フラグが0の一括画面はメニューで使えない shows; asserting first
        ' stops a disabled button from making the test pass without doing anything.
        Assert.True(btn.Enabled, strボタン)
        ' Registered before the click, because the click opens the form modally and does not
        ' return until the form is closed.
        mDialogs(strForm) = act
        ' OnClick is protected, so it is invoked through reflection; this raises Click directly,
        ' without PerformClick's selectability check. The call returns only after the modal form,
        ' whose action closes it, has finished.
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(btn, {EventArgs.Empty})
        menu.Close()
        ' Wraps the parked exception with the form's type name, so the failure shows which form it
        ' came from.
        If mError IsNot Nothing Then Throw New Exception(strForm, mError)
        ' An action still registered means no modal form of that type name ever opened.
        Assert.False(mDialogs.ContainsKey(strForm), strForm)
    End Sub

    ''' <summary>入力欄に文字を入れて Enter を押す。</summary>
    Private Shared Sub 入力Enter(ByVal frm As Form, ByVal strName As String, ByVal strText As String)
        ' The control is looked up through nested containers; a missing name throws and fails the
        ' test.
        Dim txt As Control = frm.Controls.Find(strName, True)(0)
        txt.Text = strText
        ' Both KeyDown with Enter and KeyPress with carriage return are raised through protected
        ' methods, so a form that handles Enter in either event reacts, and no real keyboard focus
        ' is needed.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txt, {New KeyEventArgs(Keys.Enter)})
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txt, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ''' <summary>
    ''' str項目 is inserted into the SELECT as a raw expression, so tests pass concatenations such as
    ''' "[状態フラグ]||'|'||[受付端末]". For household 501 after acceptance that reads back as "4|T1".
    ''' </summary>
    Private Shared Function 給付(ByVal lng世帯 As Long, ByVal str項目 As String) As String
        Return CDB.NullToSpace(値("SELECT " & str項目 & " FROM 受付.dbo.[定額給付情報] WHERE [世帯コード]=" & lng世帯)).ToString
    End Function

    ''' <summary>
    ''' Counts the history rows for one household; in these tests each household changed once is
    ''' expected to add exactly one row.
    ''' </summary>
    Private Shared Function 履歴件数(ByVal lng世帯 As Long) As Long
        Return CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_給付情報] WHERE [世帯コード]=" & lng世帯))
    End Function

    <Fact>
    Public Sub 受付一括は読んだ世帯を受付にして履歴を残し_対象外の世帯は読まない()
        メニューから("cmd受付一括", "frm受付一括更新",
                 Sub(f)
                     入力Enter(f, "txtBarcode", "0000501")
                     入力Enter(f, "txtBarcode", "0000503")
                     押す(f, "cmd更新")
                     ' Closing the form ends ShowDialog, which lets メニューから return and check its
                     ' results.
                     f.Close()
                 End Sub)
        ' The first message comes from 0000503, whose 状態フラグ is 8; the last one is the completion
        ' notice for the whole batch.
        Assert.Equal({"該当する給付情報がありません。", "受付一括更新しました。"}, {mMessages(0), mMessages.Last})
        Assert.Equal("4|T1", 給付(501, "[状態フラグ]||'|'||[受付端末]"))
        ' Household 502 was not scanned, so it must keep 状態フラグ 1.
        Assert.Equal("1", 給付(502, "[状態フラグ]"))
        Assert.Equal(1L, 履歴件数(501))
    End Sub

    <Fact>
    Public Sub 審査OK一括はShift_JISのバーコードファイルを読み_読めない行と対象外の世帯はログに書く()
        ' バーコードファイルの読込はこの自治体の設定で使える
        実行("UPDATE 受付.dbo.[項目名] SET [翻訳１]='calsalin' WHERE [項目種別コード]='01' AND [キー１]='1'")
        Dim strFile As String = Path.Combine(mFolder, "バーコード.csv")
        ' Code page 932 is Shift_JIS. The four lines are one acceptable barcode, an empty line, a
        ' line with a blank barcode, and household 503, which is excluded.
        File.WriteAllLines(strFile, {"0000501,受付分", "", " ,空", "0000503,振込済"}, Text.Encoding.GetEncoding(932))
        Dim strTitle As String = Nothing
        メニューから("cmd審査OK一括", "frm審査OK一括更新",
                 Sub(f)
                     ' The title is read while the form is still open, because the log is expected
                     ' to contain it in brackets.
                     strTitle = f.Text
                     ' The file dialog opens inside this action. Its own action is registered
                     ' first, and because this action runs through BeginInvoke, the watcher still
                     ' sees the nested dialog.
                     mDialogs("DialogForm") = Sub(d) ファイル名を選ぶ(d, strFile)
                     押す(f, "cmdバーコードファイル読込")
                     押す(f, "cmd登録")
                     f.Close()
                 End Sub)
        Assert.Contains("ログファイルを確認してください。", mMessages(0))
        ' Takes the lexically greatest path among the 一括更新*.log files in the exe's Log folder.
        Dim strLog As String = File.ReadAllText(Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log"), "一括更新*.log").Max)
        Assert.Contains("[" & strTitle & "]", strLog)
        Assert.Contains("バーコードの値を取得できていません。", strLog)
        Assert.Contains("該当する給付情報がありません。", strLog)
        Assert.Equal("審査OK一括更新しました。", mMessages.Last)
        ' Household 501 becomes 5 with 審査結果 0, and the 受付端末 set earlier is kept.
        Assert.Equal("5|0|T1", 給付(501, "[状態フラグ]||'|'||[審査結果]||'|'||[受付端末]"))
        Assert.NotEqual("", 給付(501, "[審査日]"))
        Assert.Equal(1L, 履歴件数(501))
        ' Household 503 was refused and written to the log, so it gets no history row.
        Assert.Equal(0L, 履歴件数(503))
    End Sub

    <Fact>
    Public Sub 機能フラグが0の一括画面はメニューで使えない()
        実行("UPDATE 受付.dbo.[項目名] SET [属性１]='0' WHERE [項目種別コード]='41' AND [キー１]='092'")
        Using menu As New frmメインメニュー
            menu.Show()
            Assert.False(menu.Controls.Find("cmd審査OK一括", True)(0).Enabled)
            Assert.True(menu.Controls.Find("cmd審査NG一括", True)(0).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub 審査NG一括は不備理由を付けて審査済にする()
        メニューから("cmd審査NG一括", "frm審査NG一括更新",
                 Sub(f)
                     入力Enter(f, "txtBarcode", "0000502")
                     ' The selected index is stored as 不備理由: index 2 gives 2 in the assert below.
                     DirectCast(f.Controls.Find("cmbReason", True)(0), ComboBox).SelectedIndex = 2
                     押す(f, "cmd登録")
                     f.Close()
                 End Sub)
        Assert.Equal("審査NG一括更新しました。", mMessages.Last)
        Assert.Equal("5|1|2", 給付(502, "[状態フラグ]||'|'||[審査結果]||'|'||[不備理由]"))
        Assert.Equal(1L, 履歴件数(502))
    End Sub

    <Fact>
    Public Sub 返戻一括は返戻理由を_申請勧奨通知不達は不達を記録する()
        ' Both menu buttons open the same form type; each pass registers a new action, because the
        ' watcher removes it once it is used.
        For Each str As String() In {New String() {"cmd返戻一括", "0000501"}, New String() {"cmd申請勧奨不達一括", "0000502"}}
            メニューから(str(0), "frm返戻一括更新",
                     Sub(f)
                         入力Enter(f, "txtBarcode", str(1))
                         ' Index 1 is stored as 返戻理由 for 0000501 and as 申請勧奨不達 for 0000502, as the
                         ' asserts below show.
                         DirectCast(f.Controls.Find("cmbReason", True)(0), ComboBox).SelectedIndex = 1
                         押す(f, "cmd更新")
                         f.Close()
                     End Sub)
        Next
        ' Only messages containing 更新しました are compared, which skips the confirmation prompts that
        ' were answered Yes.
        Assert.Equal({"返戻一括更新しました。", "申請書勧奨通知の不達状態を一括更新しました。"}, mMessages.Where(Function(m) m.Contains("更新しました")).ToArray)
        Assert.Equal("2|1", 給付(501, "[状態フラグ]||'|'||[返戻理由]"))
        ' Only the date part is compared, so the time of day the row was written does not matter.
        Assert.Equal(Date.Today, CDate(値("SELECT [返戻日] FROM 受付.dbo.[定額給付情報] WHERE [世帯コード]=501")).Date)
        ' The non-delivery run sets the flag and leaves 状態フラグ at 1.
        Assert.Equal("1|1", 給付(502, "[状態フラグ]||'|'||[申請勧奨不達]"))
        Assert.Equal(2L, 履歴件数(501) + 履歴件数(502))
    End Sub

    <Fact>
    Public Sub 受付日等一括修正は日付のある項目だけ直す()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ]=5,[受付日]='2015-01-05',[審査日]=NULL WHERE [世帯コード]=501")
        メニューから("cmd受付日等修正一括", "frm受付日等一括修正",
                 Sub(f)
                     入力Enter(f, "txtBarcode", "0000501")
                     ' Heisei 27 is 2015, so these entries mean 2015-02-03 and 2015-02-04.
                     f.Controls.Find("txtAcceptDate", True)(0).Text = "平成27年2月3日"
                     f.Controls.Find("txtExamineDate", True)(0).Text = "平成27年2月4日"
                     押す(f, "cmd登録")
                     f.Close()
                 End Sub)
        ' 受付日 changes from 2015-01-05 to 2015-02-03. 審査日 was NULL, so the entered 2015-02-04 is
        ' not applied and the column reads back empty.
        Assert.Equal("2015/02/03|", CDate(値("SELECT [受付日] FROM 受付.dbo.[定額給付情報] WHERE [世帯コード]=501")).ToString("yyyy/MM/dd") & "|" & 給付(501, "[審査日]"))
        Assert.Equal(1L, 履歴件数(501))
    End Sub

    <Fact>
    Public Sub 状況監視は状態と国籍区分ごとの人数を出す()
        Dim sht As GrapeCity.Win.ElTabelle.Sheet = Nothing
        Dim lst As New List(Of String)
        メニューから("cmd状況監視", "frm状況監視",
                 Sub(f)
                     ' The sheet is captured inside the action, while the form is still open.
                     sht = DirectCast(f.Controls.Find("spr状況", True)(0), GrapeCity.Win.ElTabelle.Sheet)
                     ' 発送済(0行)、振込済(7行)、全体(9行)
                     For Each intRow As Integer In {0, 7, 9}
                         ' Column 0 is 国籍区分 0 and column 2 is the total. Row 0 holds 3 people (2
                         ' in 501 plus 1 in 502), row 7 holds 1 (503), and row 9 holds all 4.
                         lst.Add(sht(intRow, 0).Text & "/" & sht(intRow, 2).Text)
                     Next
                     f.Close()
                 End Sub)
        Assert.Equal({"3/3", "1/1", "4/4"}, lst)
    End Sub

    <Fact>
    Public Sub 状況監視は国籍区分の列に数え_更新で無くなった状態は0にする()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [国籍区分]=1")
        Dim lst As New List(Of String)
        メニューから("cmd状況監視", "frm状況監視",
                 Sub(f)
                     Dim sht = DirectCast(f.Controls.Find("spr状況", True)(0), GrapeCity.Win.ElTabelle.Sheet)
                     ' After every row is set to 国籍区分 1, the total row shows 0 in column 0 and 4
                     ' in column 1.
                     lst.Add(sht(9, 0).Text & "/" & sht(9, 1).Text)
                     実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ]=8,[振込み結果]=0")
                     押す(f, "cmd更新")
                     ' After every household is set to 8 and the sheet is refreshed, row 0 must
                     ' drop to 0 instead of keeping its earlier count, and row 7 must show all 4
                     ' people.
                     lst.Add(sht(0, 1).Text & "/" & sht(7, 1).Text)
                     f.Close()
                 End Sub)
        Assert.Equal({"0/4", "0/4"}, lst)
    End Sub

    <Fact>
    Public Sub 処理履歴参照は種別ごとに履歴を出し_EXCEL出力はひな形から書く()
        ' History rows are written straight through the history object, so that the search has
        ' exactly one provision entry for 501 and one person entry for 1002.
        Assert.True(gobjHistory.InsertHistoryProvision(0, 0, 501, HistoryAction.UPDATE))
        Assert.True(gobjHistory.InsertHistoryPerson(1002, 0, HistoryAction.UPDATE))
        Dim strXls As String = Path.Combine(mFolder, "出力.xls")
        Dim lstRows As New List(Of Integer)
        メニューから("cmd履歴参照", "frm履歴情報",
                 Sub(f)
                     Dim dgv As DataGridView = DirectCast(f.Controls.Find("dgvHistory", True)(0), DataGridView)
                     入力Enter(f, "txtBarcode", "0000501")
                     ' The barcode search for 0000501 must list that single provision entry.
                     lstRows.Add(dgv.RowCount)
                     ' 個人情報はカナ氏名で2人が該当し、選ぶ画面で2人目を選ぶ
                     押す(f, "btnClear")
                     DirectCast(f.Controls.Find("rdoKind3", True)(0), RadioButton).Checked = True
                     ' Both 1001 and 1002 have kana names starting with キュウフ, so the search cannot
                     ' settle on one person and the selection form opens.
                     f.Controls.Find("txtPersonNameKana", True)(0).Text = "キュウフ"
                     mDialogs("frm履歴情報検索結果") = Sub(d)
                                                      Dim lst As DataGridView = DirectCast(d.Controls.Find("dgvList", True)(0), DataGridView)
                                                      ' Row 1 is the second match, 1002.
                                                      lst.CurrentCell = lst.Rows(1).Cells(0)
                                                      押す(d, "btnOK")
                                                  End Sub
                     押す(f, "btnSearch")
                     lstRows.Add(dgv.RowCount)
                     mDialogs("DialogForm") = Sub(d) ファイル名を選ぶ(d, strXls)
                     押す(f, "btnExcel")
                     f.Close()
                 End Sub)
        Assert.Equal({1, 1}, lstRows)
        Assert.Equal("ファイルを保存しました。", mMessages.Last)
        ' The saved .xls is read back with NPOI's HSSF reader, which handles the older binary
        ' format.
        Using fs As New FileStream(strXls, FileMode.Open)
            Dim sh As NPOI.SS.UserModel.ISheet = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
            Assert.Equal("給付　花子", sh.GetRow(5).GetCell(1).StringCellValue)
            Assert.Equal("個人情報", sh.GetRow(6).GetCell(1).StringCellValue)
            Assert.Equal("1", sh.GetRow(9).GetCell(0).StringCellValue)
            ' The column holding the person number is not fixed by the test, so columns 1 to 30 of
            ' row 9 are searched; missing cells give Nothing, and First throws when none equals
            ' 1002.
            Assert.Equal("1002", Enumerable.Range(1, 30).Select(Function(c) sh.GetRow(9).GetCell(c)?.StringCellValue).First(Function(v) v = "1002"))
        End Using
    End Sub

    <Fact>
    Public Sub 給付情報一括更新と全更新は給付額と代表者を計算し直し_振込済の給付額は変えない()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [給付額計]=0,[代表者番号]=1002 WHERE [世帯コード]=501")
        実行("UPDATE 受付.dbo.[定額給付情報] SET [給付額計]=99 WHERE [世帯コード] IN (502,503)")
        メニューから("cmd給付情報一括更新", "frm給付情報一括更新",
                 Sub(f)
                     入力Enter(f, "txtBarcode", "0000501")
                     ' Asks for the representative to be chosen again, so 501's wrong
                     ' representative 1002 is replaced by 1001.
                     DirectCast(f.Controls.Find("chkResetAllHouseholder", True)(0), CheckBox).Checked = True
                     押す(f, "btnUpdate")
                     f.Close()
                 End Sub)
        Assert.Equal("給付情報を更新しました。", mMessages.Last)
        ' Only 501 is recalculated here; 502 still holds the planted 99.
        Assert.Equal("25000|2|1001|99", 給付(501, "[給付額計]||'|'||[世帯人数]||'|'||[代表者番号]") & "|" & 給付(502, "[給付額計]"))
        Dim strProgress As String = Nothing
        メニューから("cmd給付情報全更新", "frm給付情報全更新",
                 Sub(f)
                     押す(f, "btnUpdate")
                     ' The progress labels are read before closing, while they still show
                     ' processed/target.
                     strProgress = f.Controls.Find("lblCount", True)(0).Text & "/" & f.Controls.Find("lblTarget", True)(0).Text
                     f.Close()
                 End Sub)
        Assert.Equal("給付情報を更新しました。", mMessages.Last)
        ' The full update processes all 3 households.
        Assert.Equal("3/3", strProgress)
        ' 502 is recalculated to 10000, while 503 (状態フラグ 8) keeps 99.
        Assert.Equal("10000|99", 給付(502, "[給付額計]") & "|" & 給付(503, "[給付額計]"))
        Assert.Equal({1L, 1L, 0L}, {履歴件数(501), 履歴件数(502), 履歴件数(503)})
        Dim strLog As String = File.ReadAllText(Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log"), "給付情報更新*.log").Max)
        ' Each change is logged as household, nationality and old→new amount, separated by tabs.
        Assert.Contains("世帯コード 502" & vbTab & "国籍区分 0" & vbTab & "給付額計 99→10000", strLog)
    End Sub

    <Fact>
    Public Sub 支給番号付番は基本申請単位ごとに給付対象者へ支給番号を付ける()
        実行("UPDATE 受給者.dbo.[個人情報] SET [基本申請単位]=[世帯コード]")
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[基本申請単位],[定額給付額区分]) VALUES (1009,0,502,502,'3')")
        ' 1009 is in household 502 with 定額給付額区分 '3' and gets no number. The trailing empty entry
        ' is that person.
        Assert.Equal("501|501|502|", 支給番号付番(False))
    End Sub

    ''' <summary>メニューから支給番号付番を開いて(異動先住所で分割するかを選び)付番し、個人 1001,1002,1003,1009 の支給番号を | でつないで返す。</summary>
    Private Function 支給番号付番(ByVal bln分割 As Boolean) As String
        メニューから("cmd支給番号付番", "frm支給番号付番",
                 Sub(f)
                     ' The checkbox chooses whether numbers are split by 異動先住所.
                     DirectCast(f.Controls.Find("chkIdou", True)(0), CheckBox).Checked = bln分割
                     押す(f, "cmd給付情報作成")
                     f.Close()
                 End Sub)
        ' The finishing message has no full stop, unlike the other completion messages.
        Assert.Equal("支給番号付番処理が終了しました", mMessages.Last)
        ' Person numbers whose 支給番号 is NULL go through CDB.NullToSpace before joining; the asserts
        ' expect them as empty entries.
        Return String.Join("|", {1001, 1002, 1003, 1009}.Select(Function(n) CDB.NullToSpace(値("SELECT [支給番号] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=" & n)).ToString))
    End Function

    <Fact>
    Public Sub 支給番号付番は異動先住所ごとに枝番を付け_基本申請単位の無い人は飛ばす()
        実行("UPDATE 受給者.dbo.[個人情報] SET [基本申請単位]=[世帯コード]")
        実行("UPDATE 受給者.dbo.[個人情報] SET [異動先住所１]=N'北町１' WHERE [個人番号]=1002")
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[定額給付額区分]) VALUES (1009,0,509,'1')")
        ' 1002 has a different 異動先住所, so household 501 gets branches 5010 and 5011, and 502 gets
        ' 5020. 1009 has no 基本申請単位, so it stays empty.
        Assert.Equal("5010|5011|5020|", 支給番号付番(True))
    End Sub

    <Fact>
    Public Sub 給付情報個別更新は代表者を変えて給付額を計算し直し_削除は4つの表から消す()
        実行("INSERT INTO 受付.dbo.[振込情報] ([種別コード],[国籍区分],[世帯コード],[口座番号]) VALUES (0,0,502,1234567)")
        実行("INSERT INTO 受付.dbo.[返金口座情報] ([種別コード],[国籍区分],[世帯コード],[口座番号]) VALUES (0,0,502,7654321)")
        実行("INSERT INTO メモ.dbo.[メモ情報] ([種別コード],[国籍区分],[世帯コード],[メモ]) VALUES (0,0,502,N'メモ')")
        実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ]=4,[給付額計]=0 WHERE [世帯コード]=501")
        メニューから("cmd給付情報個別更新", "frm給付情報個別修正",
                 Sub(f)
                     入力Enter(f, "txtBarcode", "0000501")
                     Dim dgv As DataGridView = DirectCast(f.Controls.Find("dgvFamilyInfo", True)(0), DataGridView)
                     ' Row 1 of the family grid is the second member; ticking 世帯主 makes that
                     ' person the representative, which the assert shows as 1002.
                     dgv.CurrentCell = dgv.Rows(1).Cells(1)
                     DirectCast(f.Controls.Find("chkHouseholder", True)(0), CheckBox).Checked = True
                     押す(f, "btnUpdate")
                     入力Enter(f, "txtBarcode", "0000502")
                     押す(f, "btnDelete")
                     f.Close()
                 End Sub)
        ' Filtering on しました。 keeps only the two completion notices and drops the answered prompts.
        Assert.Equal({"給付情報を更新しました。", "給付情報を削除しました。"}, mMessages.Where(Function(m) m.EndsWith("しました。")).ToArray)
        Assert.Equal("1002|25000", 給付(501, "[代表者番号]||'|'||[給付額計]"))
        For Each strTable As String In {"受付.dbo.[定額給付情報]", "受付.dbo.[振込情報]", "受付.dbo.[返金口座情報]", "メモ.dbo.[メモ情報]"}
            ' Deleting 502 must empty all four tables for that household.
            Assert.Equal(0L, CLng(値("SELECT COUNT(*) FROM " & strTable & " WHERE [世帯コード]=502")))
        Next
        ' The deleted transfer row is expected in its history table with its account number.
        Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_振込情報] WHERE [世帯コード]=502 AND [口座番号]=1234567")))
        Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_メモ情報] WHERE [世帯コード]=502")))
    End Sub

    <Fact>
    Public Sub 給付情報個別更新は世帯員でない代表者を断り_同じ世帯コードの他の国籍区分の行は変えない()
        実行("INSERT INTO 受付.dbo.[振込情報] ([種別コード],[国籍区分],[世帯コード],[口座番号]) VALUES (0,1,501,1234567)")
        実行("UPDATE 受付.dbo.[定額給付情報] SET [代表者番号]=1999 WHERE [世帯コード]=502")
        メニューから("cmd給付情報個別更新", "frm給付情報個別修正",
                 Sub(f)
                     入力Enter(f, "txtBarcode", "0000502")
                     押す(f, "btnUpdate")
                     入力Enter(f, "txtBarcode", "0000501")
                     ' This runs after the refused update for 502; the form is then reused for
                     ' 501.
                     Dim dgv As DataGridView = DirectCast(f.Controls.Find("dgvFamilyInfo", True)(0), DataGridView)
                     dgv.CurrentCell = dgv.Rows(1).Cells(1)
                     DirectCast(f.Controls.Find("chkHouseholder", True)(0), CheckBox).Checked = True
                     押す(f, "btnUpdate")
                     f.Close()
                 End Sub)
        Assert.Contains("代表者が指定されていません。", mMessages)
        Assert.Equal("0|0", 給付(502, "[国籍区分]") & "|" & 給付(501, "[国籍区分]"))
        ' The 振込情報 row of 501 with 国籍区分 1 must keep 1 after updating 501's 国籍区分 0 row.
        Assert.Equal("1", 値("SELECT [国籍区分] FROM 受付.dbo.[振込情報] WHERE [世帯コード]=501").ToString)
    End Sub

    <Fact>
    Public Sub 名簿データ個別更新は個人情報を直し_給付額の無い世帯員は削除する()
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[続柄コード],[定額給付額区分]) VALUES (1009,0,501,N'対象外　某','04','3')")
        メニューから("cmd名簿データ個別更新", "frm名簿データ個別更新",
                 Sub(f)
                     ' カナ氏名で2人が該当し、選ぶ画面で2人目を選ぶ
                     f.Controls.Find("txtPersonNameKana", True)(0).Text = "キュウフ"
                     ' Kana search matches 1001 and 1002; row 1 of the list selects 1002.
                     mDialogs("frm名簿データ参照") = Sub(d)
                                                     Dim lst As DataGridView = DirectCast(d.Controls.Find("dgvList", True)(0), DataGridView)
                                                     lst.CurrentCell = lst.Rows(1).Cells(0)
                                                     押す(d, "btnOK")
                                                 End Sub
                     押す(f, "btnSearch")
                     ' The name is changed on the loaded person, then saved by the update button.
                     f.Controls.Find("txtPersonName", True)(0).Text = "給付　花代"
                     押す(f, "btnActionUpdate")
                     押す(f, "btnClear")
                     ' The search by number finds 1009, who has 定額給付額区分 '3', and deletes that
                     ' person.
                     f.Controls.Find("txtPersonNo", True)(0).Text = "1009"
                     押す(f, "btnSearch")
                     押す(f, "btnActionDelete")
                     f.Close()
                 End Sub)
        Assert.Equal("給付　花代", 値("SELECT [漢字氏名] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1002"))
        Assert.Equal(0L, CLng(値("SELECT COUNT(*) FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1009")))
        ' One history row is expected for the update of 1002 and one for the deletion of 1009.
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 受付.dbo.[受付処理履歴_個人情報] WHERE [個人番号] IN (1002,1009)")))
    End Sub

    <Fact>
    Public Sub 名簿データ個別更新は生年月日の年月日で検索する()
        Dim strName As String = Nothing
        メニューから("cmd名簿データ個別更新", "frm名簿データ個別更新",
                 Sub(f)
                     ' Showa 40 is 1965, so this searches for 1965-02-02, matching 1002's
                     ' 19650202.
                     f.Controls.Find("txtPersonBD", True)(0).Text = "昭和40年2月2日"
                     ' 1人に絞れなければ選ぶ画面が出る
                     mDialogs("frm名簿データ参照") = Sub(d) d.Close()
                     押す(f, "btnSearch")
                     ' The name field shows the person the search loaded.
                     strName = f.Controls.Find("txtPersonName", True)(0).Text
                     f.Close()
                 End Sub)
        Assert.Equal("給付　花子", strName)
    End Sub

    <Fact>
    Public Sub 画像受付はバーコードで画像の名前を変えて一括受付に渡し_画像情報設定は代表者に画像名を入れる()
        ' The array holds the 元, 変更済 and 受付済 paths, in that order.
        Dim strFolder() As String = 画像受付のフォルダを作る()
        ' scan3 has no barcode and is expected to stay unrenamed and be logged.
        For Each str As String() In {New String() {"scan1.jpg", "0000501"}, New String() {"scan2.jpg", "0000502"}, New String() {"scan3.jpg", Nothing}}
            画像を書く(Path.Combine(strFolder(0), str(0)), str(1))
        Next
        メニューから("cmd画像受付", "frm画像受付",
                 Sub(f)
                     フォルダを選ぶ(f, strFolder)
                     DirectCast(f.Controls.Find("optSyori2", True)(0), RadioButton).Checked = True
                     DirectCast(f.Controls.Find("optType2", True)(0), RadioButton).Checked = True
                     ' This action is for the acceptance form that image reception opens modally;
                     ' it accepts what was read and closes.
                     mDialogs("frm受付一括更新") = Sub(d)
                                                   ' 開いた一括受付が前面になった時(Activated)に画像のバーコードを読む。ウィンドウマネージャの無い所ではここで起こす
                                                   GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(d, {EventArgs.Empty})
                                                   押す(d, "cmd更新")
                                                   d.Close()
                                               End Sub
                     押す(f, "btnStrat")
                     押す(f, "cmdImgSet")
                     f.Close()
                 End Sub)
        ' Two of the three files are renamed.
        Assert.Contains("2/3のファイル名を変更しました", mMessages)
        Assert.Equal({"scan3.jpg"}, Directory.GetFiles(strFolder(0)).Select(Function(x) Path.GetFileName(x)))
        ' The renamed files arrive in 受付済 with upper-case extensions.
        Assert.Equal({"0000501.JPG", "0000502.JPG"}, Directory.GetFiles(strFolder(2)).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x))
        Assert.Equal("4|4", 給付(501, "[状態フラグ]") & "|" & 給付(502, "[状態フラグ]"))
        Dim strLog As String = File.ReadAllText(Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log"), "申請書イメージ読取エラー*.log").Max, Text.Encoding.Default)
        Assert.Contains("バーコード読取エラー：" & Path.Combine(strFolder(0), "scan3.jpg"), strLog)
        ' The image name goes only to representative 1001; 1002 stays NULL.
        Assert.Equal("0000501.JPG", 値("SELECT [申請書画像ファイル名] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1001"))
        Assert.Equal(DBNull.Value, 値("SELECT [申請書画像ファイル名] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1002"))
    End Sub

    <Fact>
    Public Sub 画像受付の上書きは既にバーコードの名前の画像を消さずに移す()
        ' The source already holds a file named after its barcode.
        Dim strFolder() As String = 画像受付のフォルダを作る()
        画像を書く(Path.Combine(strFolder(0), "0000501.JPG"), "0000501")
        メニューから("cmd画像受付", "frm画像受付",
                 Sub(f)
                     フォルダを選ぶ(f, strFolder.Take(2).ToArray)
                     DirectCast(f.Controls.Find("optSyori1", True)(0), RadioButton).Checked = True
                     DirectCast(f.Controls.Find("optType2", True)(0), RadioButton).Checked = True
                     ' Overwrite is on, and only two folders are chosen, so no 受付済 button is
                     ' pressed.
                     DirectCast(f.Controls.Find("chkOVWrite", True)(0), CheckBox).Checked = True
                     押す(f, "btnStrat")
                     f.Close()
                 End Sub)
        Assert.Contains("1/1のファイル名を変更しました", mMessages)
        ' The file is moved into 変更済 rather than deleted.
        Assert.Equal({"0000501.JPG"}, Directory.GetFiles(strFolder(1)).Select(Function(x) Path.GetFileName(x)))
    End Sub

    ''' <summary>画像受付の元・変更済・受付済フォルダを作り、バーコードの読取範囲を画像全体(400x200)にする。</summary>
    Private Function 画像受付のフォルダを作る() As String()
        実行("UPDATE 受付.dbo.[項目名] SET [翻訳２]='0,0',[属性１]='400,200' WHERE [項目種別コード]='63'")
        ' CreateDirectory also accepts a folder that already exists, and FullName gives its
        ' absolute path.
        Return {"元", "変更済", "受付済"}.Select(Function(x) Directory.CreateDirectory(Path.Combine(mFolder, x)).FullName).ToArray
    End Function

    ''' <summary>白地 400x200 の JPEG を書く。strBarcode があれば CODE 39 で描く。</summary>
    Private Shared Sub 画像を書く(ByVal strFile As String, ByVal strBarcode As String)
        ' 360x120 drawn at (20,40) ends at (380,160), inside the 400x200 image and inside the read
        ' range set above.
        Dim writer As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.CODE_39, .Options = New ZXing.Common.EncodingOptions With {.Width = 360, .Height = 120}}
        Using bmp As New Drawing.Bitmap(400, 200)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                g.Clear(Drawing.Color.White)
                ' Without a barcode the image stays plain white, which is what produces the read
                ' error.
                If strBarcode IsNot Nothing Then g.DrawImage(writer.Write(strBarcode), 20, 40)
            End Using
            bmp.Save(strFile, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
    End Sub

    ''' <summary>画像受付のフォルダ選択ボタン(元、変更済、受付済の順)で strFolder を選ぶ。</summary>
    Private Sub フォルダを選ぶ(ByVal f As Form, ByVal strFolder() As String)
        For i As Integer = 0 To strFolder.Length - 1
            ' A fresh local for each pass keeps each action bound to its own path.
            Dim strPath As String = strFolder(i)
            mDialogs("DialogForm") = Sub(d)
                                         ' Reads the dialog form's private owner field, sets
                                         ' SelectedPath on that FolderBrowserDialog, and closes
                                         ' with OK.
                                         DirectCast(d.GetType.GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), FolderBrowserDialog).SelectedPath = strPath
                                         d.DialogResult = DialogResult.OK
                                     End Sub
            押す(f, {"btnSelect", "btnSelect2", "btnSelect3"}(i))
        Next
    End Sub

    ''' <summary>ファイル選択の画面でファイル名を入れて開く。</summary>
    Private Shared Sub ファイル名を選ぶ(ByVal f As Form, ByVal strFile As String)
        ' Takes the first ComboBox of exactly that type with DropDown style, in the depth-first
        ' order that 子孫 yields.
        Dim cmb As Control = 子孫(f).First(Function(c) c.GetType Is GetType(ComboBox) AndAlso DirectCast(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown)
        cmb.Text = strFile
        ' Throws when the form has no AcceptButton or it is not a Button.
        DirectCast(f.AcceptButton, Button).PerformClick()
    End Sub

    Private Shared Function 子孫(ByVal c As Control) As IEnumerable(Of Control)
        ' Pre-order: each child comes before its own descendants.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(子孫(x)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer stops first, so no tick fires while the database and folder are being removed.
        mTimer.Dispose()
        データベースを閉じてフォルダを消す(mFolder)
    End Sub

End Class
