''' <summary>
''' メニューの振込OK・振込NG・返金・マスタ登録の画面。メニューのボタンで画面を開き、開いている間(ShowDialog)は
''' タイマーで操作する。出るメッセージボックスは「はい」で閉じ、文を mMessages に残す。大域変数を使うので1クラスで順に実行する。
''' </summary>
Public Class MenuScreens1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own folder and database,
    ''' which Dispose removes afterwards.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "EturanKanriTest_" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Message texts are kept in the order they appeared across every screen a test opens, so the
    ''' index assertions depend on that order.
    ''' </summary>
    Private ReadOnly mMessages As New List(Of String)

    ''' <summary>世帯 501：振込データ作成済み、502：支給完了、503：受付済み、504：支給完了で返金対象登録済み。振込み障害理由の候補2つ。</summary>
    Public Sub New()
        一時フォルダで起動(mFolder, New String() {}, New String() {})
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[支給番号],[代表者番号],[状態フラグ],[受付日],[審査結果],[振込み結果],[返金対象登録日]) VALUES " &
             "(0,0,501,'0501',501,1001,7,'2015-02-01','0',NULL,NULL),(0,0,502,'0502',502,1002,8,'2015-02-01','0','0',NULL),(0,0,503,'0503',503,1003,4,'2015-02-01',NULL,NULL,NULL),(0,0,504,'0504',504,1004,8,'2015-02-01','0','0','2015-04-01')")
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[定額給付額区分]) VALUES (1001,0,501,N'一','1'),(1002,0,502,N'二','1'),(1003,0,503,N'三','1'),(1004,0,504,N'四','1')")
        実行("INSERT INTO 項目名 ([項目種別コード],[キー１],[キー２],[翻訳１]) VALUES ('17','1','0',N'口座相違'),('17','2','0',N'口座解約')")
    End Sub

    ''' <summary>メニューのボタンで画面を開き、開いた画面に act を行って閉じる。</summary>
    Private Sub メニューから(ByVal strボタン As String, ByVal act As Action(Of Form))
        ' The menu is shown modelessly so that its controls exist and it appears in OpenForms,
        ' where the timer can tell it apart from the screen being tested.
        Dim menu As New frmメインメニュー
        menu.Show()
        Dim btn As Button = DirectCast(部品(menu, strボタン), Button)
        ' The button sits on a tab page inside TabMainMenu; the page is selected first because
        ' PerformClick does nothing for a button that cannot be selected.
        Dim tab As TabMainMenu = DirectCast(btn.Parent.Parent, TabMainMenu)
        Do Until tab.SelectedPage Is btn.Parent
            tab.SelectedIndex += 1
        Loop
        Dim frmScreen As Form = Nothing
        Dim exAct As Exception = Nothing
        ' A WinForms timer ticks on the UI thread, so it keeps running inside the modal loop that
        ' ShowDialog starts while PerformClick is blocked.
        Dim tmr As New Timer With {.Interval = 20}
        AddHandler tmr.Tick, Sub()
                                 ' The list is copied first because closing forms changes
                                 ' OpenForms during the loop.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                     ' Message boxes are recognised by type name, and setting
                                     ' DialogResult on a modal form closes it with the answer Yes.
                                     If f.GetType.Name = "MessageBoxForm" Then
                                         mMessages.Add(メッセージの文(f))
                                         f.DialogResult = DialogResult.Yes
                                     ElseIf frmScreen Is Nothing AndAlso f IsNot menu AndAlso f.Visible Then
                                         ' 画面の操作はタイマーの外で行う(その間のメッセージボックスもこのタイマーが閉じる)
                                         frmScreen = f
                                         ' BeginInvoke runs act after this Tick handler returns,
                                         ' so the timer keeps firing and can close message boxes
                                         ' raised inside act; frmScreen is set first so the screen
                                         ' is picked up only once.
                                         f.BeginInvoke(New MethodInvoker(Sub()
                                                                             Try
                                                                                 ' The exception is stored rather than thrown inside
                                                                                 ' the message loop, so the screen is still closed
                                                                                 ' and ShowDialog can return.
                                                                                 act(f)
                                                                             Catch ex As Exception
                                                                                 exAct = ex
                                                                             End Try
                                                                             ' Closing the screen ends its ShowDialog, which lets
                                                                             ' PerformClick below return.
                                                                             f.Close()
                                                                         End Sub))
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        ' Blocks until the screen opened by the button has closed.
        btn.PerformClick()
        tmr.Dispose()
        menu.Close()
        ' Fails if the button opened no visible form.
        Assert.NotNull(frmScreen)
        ' Rethrows the stored failure as the inner exception, once the menu has been closed.
        If exAct IsNot Nothing Then Throw New Exception("画面の操作で失敗", exAct)
    End Sub

    Private Shared Function 部品(ByVal frm As Form, ByVal strName As String) As Control
        ' Find searches nested containers as well; indexing with 0 throws if no control has that
        ' name.
        Return frm.Controls.Find(strName, True)(0)
    End Function

    ''' <summary>バーコードを入れて Enter を押す(世帯を表示する)</summary>
    Private Shared Sub バーコード(ByVal frm As Form, ByVal strBarcode As String)
        Dim txt As Control = 部品(frm, "txtBarcode")
        txt.Text = strBarcode
        ' OnKeyDown is protected, so it is called through reflection with Enter to run the
        ' screen's own key handler without a real keystroke.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txt, {New KeyEventArgs(Keys.Enter)})
    End Sub

    Private Shared Function 押せる(ByVal frm As Form) As Boolean
        ' The tests use the Enabled state of btnAccept as the sign that the displayed household
        ' can be registered.
        Return 部品(frm, "btnAccept").Enabled
    End Function

    Private Shared Sub 押す(ByVal frm As Form, ByVal strName As String)
        DirectCast(部品(frm, strName), Button).PerformClick()
    End Sub

    Private Shared Function 値(ByVal strSql As String) As Object
        Dim rs As ADODB.Recordset = Nothing
        ' A failed query fails the test and shows the database's error text.
        Assert.True(gobjDB.RsSelect(strSql, rs, 60), gobjDB.エラー内容)
        ' An empty result and a NULL column both become Nothing, so Assert.Null works for either.
        Dim obj As Object = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
        Return If(IsDBNull(obj), Nothing, obj)
    End Function

    Private Shared Function 世帯(ByVal strField As String, ByVal lng世帯 As Long) As Object
        ' The household code is concatenated as a number, not quoted.
        Return 値("SELECT [" & strField & "] FROM 定額給付情報 WHERE [世帯コード]=" & lng世帯)
    End Function

    <Fact>
    Public Sub 振込NGは振込データ作成済みの世帯に振込不能と障害理由を登録し_理由が無ければ登録しない()
        メニューから("cmd振込NG", Sub(frm)
                                      バーコード(frm, "0503")
                                      ' Household 503 has state flag 4 in the constructor data, so
                                      ' the accept button stays disabled.
                                      Assert.False(押せる(frm))
                                      バーコード(frm, "0501")
                                      押す(frm, "btnAccept")
                                      ' The first accept, with no reason chosen, leaves the flag
                                      ' unchanged; its prompt becomes mMessages(0).
                                      Assert.Equal(7, CInt(世帯("状態フラグ", 501)))
                                      ' The later assertions tie index 2 to reason key '2', one of
                                      ' the two reasons inserted in the constructor.
                                      DirectCast(部品(frm, "cmbReason"), ComboBox).SelectedIndex = 2
                                      押す(frm, "btnAccept")
                                  End Sub)
        Assert.Equal("障害理由を選択してください。", mMessages(0))
        ' After the second accept the household moves from flag 7 to 8, with transfer result "1"
        ' and the reason also written to the history row.
        Assert.Equal(8, CInt(世帯("状態フラグ", 501)))
        Assert.Equal("1", 世帯("振込み結果", 501))
        Assert.Equal("2", 世帯("振込み障害理由", 501))
        Assert.Equal("2", 値("SELECT [振込み障害理由] FROM 受付処理履歴_給付情報 WHERE [世帯コード]=501 AND [状態フラグ]=8"))
    End Sub

    <Fact>
    Public Sub 振込OKは振込データ作成済みの世帯を支給完了にし_支給完了の世帯には登録できない()
        メニューから("cmd振込OK", Sub(frm)
                                      バーコード(frm, "0502")
                                      ' Household 502 is already at flag 8, so it cannot be
                                      ' accepted.
                                      Assert.False(押せる(frm))
                                      バーコード(frm, "0501")
                                      押す(frm, "btnAccept")
                                      ' After a successful accept, the same household can no
                                      ' longer be registered on the open screen.
                                      Assert.False(押せる(frm))
                                  End Sub)
        Assert.Equal(8, CInt(世帯("状態フラグ", 501)))
        Assert.Equal("0", 世帯("振込み結果", 501))
        Assert.NotNull(世帯("振込み日", 501))
        ' Exactly one history row is written for the household.
        Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付処理履歴_給付情報 WHERE [世帯コード]=501")))
    End Sub

    <Fact>
    Public Sub 返金対象登録は支給完了の世帯で選んだ世帯員を返金対象にし_支給前の世帯と世帯員の無い登録は受けない()
        メニューから("cmd返金対象", Sub(frm)
                                        バーコード(frm, "0501")
                                        ' Household 501 is still at flag 7, before completion, so
                                        ' a refund target cannot be registered.
                                        Assert.False(押せる(frm))
                                        バーコード(frm, "0502")
                                        押す(frm, "btnAccept")
                                        ' An accept with no member checked registers nothing and
                                        ' shows the prompt checked below.
                                        Assert.Null(世帯("返金対象登録日", 502))
                                        DirectCast(部品(frm, "chkRepayment"), CheckBox).Checked = True
                                        押す(frm, "btnAccept")
                                    End Sub)
        ' Single also proves that the successful accept raised no message.
        Assert.Equal("返金対象の世帯員を選択してください。", mMessages.Single)
        Assert.NotNull(世帯("返金対象登録日", 502))
        ' The refund flag is set on the chosen member in the other database, with one personal
        ' history row.
        Assert.Equal("1", 値("SELECT [臨時給付返金フラグ] FROM 受給者.dbo.[個人情報] WHERE [個人番号]=1002"))
        Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付処理履歴_個人情報 WHERE [個人番号]=1002")))
    End Sub

    <Fact>
    Public Sub 返金口座登録は返金対象の世帯の口座を返金口座情報に登録し_未入力の口座は受けない()
        メニューから("cmd返金口座登録", Sub(frm)
                                            バーコード(frm, "0502")
                                            ' Household 502 has no refund target date, so its
                                            ' refund account cannot be entered.
                                            Assert.False(押せる(frm))
                                            バーコード(frm, "0504")
                                            ' With the post-office option chosen and the account
                                            ' fields still empty, the first accept is rejected
                                            ' with a "…を入力してください。" prompt.
                                            DirectCast(部品(frm, "rdoSupplyWayPostOffice"), RadioButton).Checked = True
                                            押す(frm, "btnAccept")
                                            Assert.Null(世帯("返金口座登録日", 504))
                                            部品(frm, "txtBookNo0").Text = "12345"
                                            部品(frm, "txtBookNo1").Text = "87654321"
                                            部品(frm, "txtBookAccountName").Text = "ﾖﾝ"
                                            押す(frm, "btnAccept")
                                        End Sub)
        ' Only the missing-field prompt appears; the successful accept shows no message.
        Assert.Equal(1, mMessages.Count)
        Assert.EndsWith("を入力してください。", mMessages(0))
        Assert.NotNull(世帯("返金口座登録日", 504))
        ' Payment method '2' matches the post-office option, and the account number from
        ' txtBookNo1 is stored as a number.
        Assert.Equal(87654321L, CLng(値("SELECT [口座番号] FROM 返金口座情報 WHERE [世帯コード]=504 AND [支給方法区分]='2' AND [削除フラグ]='0'")))
        ' The refund account goes only to 返金口座情報; the transfer table stays empty.
        Assert.Null(値("SELECT [世帯コード] FROM 振込情報"))
        Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 受付処理履歴_返金口座情報 WHERE [世帯コード]=504")))
    End Sub

    <Fact>
    Public Sub 返金完了は返金日を登録し_その後はどの返金の画面でも登録できない()
        メニューから("cmd返金済", Sub(frm)
                                      バーコード(frm, "0502")
                                      ' Household 502 is not a refund target with an account, so
                                      ' the refund-complete screen rejects it.
                                      Assert.False(押せる(frm))
                                      バーコード(frm, "0504")
                                      押す(frm, "btnAccept")
                                      ' After registering the refund date, the same household can
                                      ' no longer be accepted.
                                      Assert.False(押せる(frm))
                                  End Sub)
        ' The only message is a confirmation, answered Yes by the timer.
        Assert.StartsWith("返金完了を登録します。", mMessages.Single)
        Assert.NotNull(世帯("返金日", 504))
        メニューから("cmd返金口座登録", Sub(frm)
                                            バーコード(frm, "0504")
                                            ' Once refunded, household 504 is also refused by the
                                            ' refund-account screen.
                                            Assert.False(押せる(frm))
                                        End Sub)
    End Sub

    <Fact>
    Public Sub 詳細設定で使うにした機能はメニューを開き直すと使える()
        メニューから("cmd詳細設定", Sub(frm)
                                        ' Column 1 is ticked only for the row whose column 0 is
                                        ' 機能使用_受付, and every other row is unticked.
                                        For Each row As DataGridViewRow In DirectCast(部品(frm, "dgv詳細設定"), DataGridView).Rows
                                            row.Cells(1).Value = (CStr(row.Cells(0).Value) = "機能使用_受付")
                                        Next
                                        押す(frm, "cmd登録")
                                    End Sub)
        ' Key 091 ends up on and key 092 off.
        Assert.Equal("1", 値("SELECT [属性１] FROM v項目名_詳細設定 WHERE [キー１]='091'"))
        Assert.Equal("0", 値("SELECT [属性１] FROM v項目名_詳細設定 WHERE [キー１]='092'"))
        ' A new menu instance is created so that it reads the saved settings when it starts.
        Dim menu As New frmメインメニュー
        menu.Show()
        Assert.True(部品(menu, "cmd個別受付").Enabled)
        Assert.False(部品(menu, "cmd審査OK").Enabled)
        menu.Close()
    End Sub

    <Fact>
    Public Sub 銀行マスタは支店を追加_変更_削除し_未入力の欄があれば登録しない()
        メニューから("cmd銀行マスタ", Sub(frm)
                                          部品(frm, "txt銀行コード").Text = "5"
                                          部品(frm, "txt支店コード").Text = "1"
                                          部品(frm, "txt支店名").Text = "本店"
                                          押す(frm, "cmd登録")
                                          部品(frm, "txt銀行名").Text = "五銀行"
                                          押す(frm, "cmd登録")
                                          ' The first 登録 failed for the missing bank name and the
                                          ' second succeeded, so the list shows one row.
                                          Assert.Equal(1, DirectCast(部品(frm, "dgvList"), DataGridView).RowCount)
                                          部品(frm, "txt支店名").Text = "本店営業部"
                                          押す(frm, "cmd登録")
                                          部品(frm, "txt支店コード").Text = "2"
                                          押す(frm, "cmd登録")
                                          押す(frm, "cmd削除")
                                      End Sub)
        ' Renaming the branch updates it, changing the branch code to 2 adds a second row, and 削除
        ' then removes that second row, leaving one row.
        Assert.Equal("銀行名を入力してください。", mMessages(0))
        ' Entered codes are stored zero-padded: bank "5" as '0005' and branch "1" as '001'.
        Assert.Equal("本店営業部", 値("SELECT [支店名] FROM 銀行マスタ WHERE [銀行コード]='0005' AND [支店コード]='001'"))
        Assert.Equal(1L, CLng(値("SELECT COUNT(*) FROM 銀行マスタ")))
    End Sub

    <Fact>
    Public Sub 項目名登録は選んだ種別の行を一覧で置き換え_未入力や重複のある一覧は登録しない()
        メニューから("cmd項目名登録", Sub(frm)
                                          ' Kind 17 is the one that had two rows inserted in the
                                          ' constructor.
                                          DirectCast(部品(frm, "cbo種別"), ComboBox).SelectedValue = "17"
                                          Dim elt As GrapeCity.Win.ElTabelle.Sheet = DirectCast(部品(frm, "elt項目名"), GrapeCity.Win.ElTabelle.Sheet)
                                          ' The two existing rows give a sheet of three rows.
                                          Assert.Equal(3, elt.MaxRows)
                                          ' The first 登録 is refused for an empty cell and the
                                          ' second for a duplicate key pair; after the cells are
                                          ' cleared, the third 登録 replaces all rows of kind 17.
                                          elt(0, 2).Value = "3"
                                          elt(1, 2).Value = "0"
                                          押す(frm, "cmd登録")
                                          elt(2, 2).Value = "口座不明"
                                          elt(0, 1).Value = "1"
                                          押す(frm, "cmd登録")
                                          elt(0, 1).Value = ""
                                          elt(1, 1).Value = ""
                                          elt(2, 1).Value = ""
                                          押す(frm, "cmd登録")
                                      End Sub)
        Assert.Equal("未入力の欄があるため登録できません。", mMessages(0))
        Assert.Equal("項目CDとキー２の同一の組み合わせが2行設定されているため登録できません。", mMessages(1))
        ' Keys 1 and 3 remain with their names, and key 2 is gone.
        Assert.Equal("口座相違,口座不明", String.Join(",", {値("SELECT [翻訳１] FROM v項目名_振込み障害理由 WHERE [キー１]='1'"), 値("SELECT [翻訳１] FROM v項目名_振込み障害理由 WHERE [キー１]='3'")}))
        Assert.Equal(2L, CLng(値("SELECT COUNT(*) FROM 項目名 WHERE [項目種別コード]='17'")))
    End Sub

    ''' <summary>
    ''' Runs after each test: it closes the database and then deletes that test's folder.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        データベースを閉じてフォルダを消す(mFolder)
    End Sub

End Class
