''' <summary>
''' 個別受付と、同じ画面を使う返戻・審査OK/NG・口座情報入力・現金支給。メニューのボタンで画面を開き、
''' バーコードを入れて Enter、入力してボタンを押す。メッセージには「はい」で答える。大域変数を使うので1クラスで順に実行する。
''' </summary>
Public Class ReceptionTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own temporary folder named from a fresh GUID. It is used at startup
    ''' and removed in Dispose.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "EturanKanriTest_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mMessages As New List(Of String)
    ''' <summary>メッセージ以外のモーダル画面が開いたときにする操作(画面の型名→操作)</summary>
    Private ReadOnly mDialogs As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' This timer runs for the whole test, from the constructor to Dispose. It answers every modal
    ''' dialog opened by the menu buttons.
    ''' </summary>
    Private ReadOnly mTimer As New Timer With {.Interval = 20}
    ''' <summary>
    ''' Holds an exception thrown inside a dialog action. The action runs through BeginInvoke, so 画面
    ''' rethrows it on the test path instead of letting it escape the message loop.
    ''' </summary>
    Private mError As Exception

    Public Sub New()
        一時フォルダで起動(mFolder, New String() {}, New String() {})
        ' 世帯501(発送済)：世帯主と妻、502・504(発送済)：1人、503：振込済(口座あり)
        実行("INSERT INTO 受給者.dbo.[個人情報] ([個人番号],[国籍区分],[世帯コード],[漢字氏名],[カナ氏名],[性別],[続柄コード],[生年月日],[定額給付額区分]) VALUES " &
             "(1001,0,501,N'給付　太郎',N'ｷｭｳﾌ ﾀﾛｳ','1','02','19600101','1'),(1002,0,501,N'給付　花子',N'ｷｭｳﾌ ﾊﾅｺ','2','03','19650202','2')," &
             "(1003,0,502,N'受付　次郎',N'ｳｹﾂｹ ｼﾞﾛｳ','1','02','19700101','1'),(1004,0,503,N'振込　三郎',N'ﾌﾘｺﾐ ｻﾌﾞﾛｳ','1','02','19700101','1')," &
             "(1005,0,504,N'受付　四郎',N'ｳｹﾂｹ ｼﾛｳ','1','02','19700101','1')")
        実行("INSERT INTO 受付.dbo.[定額給付情報] ([種別コード],[国籍区分],[世帯コード],[バーコード],[支給番号],[代表者番号],[世帯人数],[給付額計],[状態フラグ],[発送日],[振込み結果]) VALUES " &
             "(0,0,501,'0000501',501,1001,2,25000,1,'2015/04/01',NULL),(0,0,502,'0000502',502,1003,1,10000,1,'2015/04/01',NULL)," &
             "(0,0,503,'0000503',503,1004,1,10000,8,'2015/04/01','0'),(0,0,504,'0000504',504,1005,1,10000,1,'2015/04/01',NULL)")
        実行("INSERT INTO 受付.dbo.[振込情報] ([種別コード],[国籍区分],[世帯コード],[支給方法区分],[金融機関コード],[支店コード],[口座種類コード],[口座番号],[口座名義人カナ],[削除フラグ]) VALUES (0,0,503,'1',5,1,'1',1234567,N'ﾌﾘｺﾐ ｻﾌﾞﾛｳ','0')")
        実行("INSERT INTO 受付.dbo.[銀行マスタ] VALUES ('0005','001',N'三菱銀行',N'本店'),('0005','002',N'三菱銀行',N'渋谷支店'),('0009','001',N'住友銀行',N'本店'),('0009','002',N'住友銀行',N'渋谷支店')")
        ' メニューが作る機能フラグ(受付・審査OK・審査NG・支給区分選択)を使う設定にする
        Using menu As New frmメインメニュー
            ' The menu is shown once and disposed at once; the UPDATE below relies on the rows
            ' this creates.
            menu.Show()
        End Using
        実行("UPDATE 受付.dbo.[項目名] SET [属性１]='1' WHERE [項目種別コード]='41'")
        ' The watcher is attached before any test code runs, because every screen is opened as a
        ' modal dialog.
        AddHandler mTimer.Tick, AddressOf 見張り
        mTimer.Start()
    End Sub

    ''' <summary>
    ''' モーダルのメッセージボックスは「はい」で閉じて文を mMessages に残し、mDialogs にある画面は(使えるようになってから)
    ''' その操作をして閉じる。操作が自分を登録しなおしたときは閉じずに次の回にもう一度する。
    ''' </summary>
    Private Sub 見張り(ByVal sender As Object, ByVal e As EventArgs)
        ' The open forms are copied first, because closing a form changes Application.OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If f.GetType.Name = "MessageBoxForm" Then
                mMessages.Add(メッセージの文(f))
                f.DialogResult = DialogResult.Yes
            ElseIf f.Modal AndAlso f.Enabled AndAlso mDialogs.ContainsKey(f.GetType.Name) Then
                Dim act As Action(Of Form) = mDialogs(f.GetType.Name)
                ' The entry is removed before running, so each registration runs once. An action
                ' that registers again, as J02 does, runs again on a later tick.
                mDialogs.Remove(f.GetType.Name)
                ' 見張りから抜けてからする(操作が開く画面も見張れるように)
                f.BeginInvoke(Sub()
                                  Try
                                      act(f)
                                  Catch ex As Exception
                                      mError = ex
                                  End Try
                                  ' The form is closed unless it has already closed itself or the
                                  ' action registered again.
                                  If f.Visible AndAlso Not mDialogs.ContainsKey(f.GetType.Name) Then f.Close()
                              End Sub)
            End If
        Next
    End Sub

    ''' <summary>メニューのボタンで画面を開き、バーコードで世帯を出して act をする(画面は後で閉じる)。</summary>
    Private Sub 画面(ByVal strボタン As String, ByVal strForm As String, ByVal strBarcode As String, ByVal act As Action(Of Form))
        ' A new menu is created for each call; clicking its button opens the target form modally.
        Dim menu As New frmメインメニュー
        menu.Show()
        ' The registered action first enters the barcode and presses Enter to load the household,
        ' then runs the test's action. With an empty barcode it runs the action only.
        mDialogs(strForm) = Sub(f)
                                If strBarcode <> "" Then
                                    部品(f, "txtBarcode").Text = strBarcode
                                    キー(部品(f, "txtBarcode"), Keys.Enter)
                                End If
                                act(f)
                            End Sub
        ' PerformClick returns only after the watcher has closed the modal form.
        DirectCast(部品(menu, strボタン), Button).PerformClick()
        menu.Close()
        ' The captured error is wrapped with the form name so the failing screen is identified.
        If mError IsNot Nothing Then Throw New Exception(strForm, mError)
        ' If the entry is still there, the form never opened as an enabled modal form, so the
        ' action never ran.
        Assert.False(mDialogs.ContainsKey(strForm), strForm)
    End Sub

    Private Shared Function 部品(ByVal frm As Control, ByVal strName As String) As Control
        ' Find searches nested containers. It throws if no control has that name.
        Return frm.Controls.Find(strName, True)(0)
    End Function

    Private Shared Sub 押す(ByVal frm As Form, ByVal strName As String)
        DirectCast(部品(frm, strName), Button).PerformClick()
    End Sub

    Private Shared Sub 選ぶ(ByVal frm As Form, ByVal strName As String, ByVal blnValue As Boolean)
        Dim ctl As Control = 部品(frm, strName)
        ' Any control that is not a CheckBox is cast to RadioButton, so only these two types are
        ' accepted.
        If TypeOf ctl Is CheckBox Then DirectCast(ctl, CheckBox).Checked = blnValue Else DirectCast(ctl, RadioButton).Checked = blnValue
    End Sub

    ''' <summary>
    ''' pairs alternates control name and text.
    ''' </summary>
    Private Shared Sub 入力(ByVal frm As Form, ParamArray pairs() As String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            部品(frm, pairs(i)).Text = pairs(i + 1)
        Next
    End Sub

    ''' <summary>世帯の給付情報の列(カンマ区切りで複数)を | でつないで返す。NULL は空。</summary>
    Private Shared Function 給付(ByVal lng世帯 As Long, ByVal str項目 As String) As String
        ' Only one household row is expected for a given 世帯コード.
        Return 行("受付.dbo.[定額給付情報]", "[世帯コード]=" & lng世帯, str項目)
    End Function

    Private Shared Function 行(ByVal strTable As String, ByVal strWhere As String, ByVal str項目 As String) As String
        Dim rs As ADODB.Recordset = Nothing
        ' A failed query fails the test, with the database error text as the message.
        Assert.True(gobjDB.RsSelect("SELECT " & str項目 & " FROM " & strTable & " WHERE " & strWhere, rs, 60), gobjDB.エラー内容)
        Dim lst As New List(Of String)
        ' Only the first row is read, and its fields are joined in the order of str項目.
        For i As Integer = 0 To rs.Fields.Count - 1
            Dim obj As Object = rs.Fields(i).Value
            ' Dates are formatted as yyyy/MM/dd to match 今日. NULL comes back empty, so "1||" means
            ' the last two columns are NULL.
            lst.Add(If(TypeOf obj Is Date, CDate(obj).ToString("yyyy/MM/dd"), CDB.NullToSpace(obj).ToString))
        Next
        rs.Close()
        Return String.Join("|", lst)
    End Function

    Private Shared Function 件数(ByVal strTable As String, ByVal lng世帯 As Long) As Long
        ' Counts the rows of the named 受付 table for the household, used for the history tables.
        Return CLng(値("SELECT COUNT(*) FROM 受付.dbo.[" & strTable & "] WHERE [世帯コード]=" & lng世帯))
    End Function

    Private Shared ReadOnly Property 今日 As String
        Get
            ' This format matches the way 行 formats date columns.
            Return Date.Today.ToString("yyyy/MM/dd")
        End Get
    End Property

    <Fact>
    Public Sub J02_起動時の個人番号で受付がその人の世帯を開き_閉じるとメニューも閉じる()
        Dim strName As String = Nothing
        Dim act As Action(Of Form) = Nothing
        ' The household is looked up only after the screen appears. While both labels are blank
        ' the action registers itself again and retries on a later tick.
        act = Sub(f)
                  ' 世帯は画面が表示されてから探すので、出るまで待つ
                  strName = 部品(f, "txtBarcode").Text & " " & 部品(f, "lblPersonName").Text
                  If strName = " " Then mDialogs("frm個別受付") = act
              End Sub
        mDialogs("frm個別受付") = act
        ' Opening the menu with person number 1003 goes straight to reception for that person's
        ' household.
        Dim menu As New frmメインメニュー(1003)
        menu.Show()
        Application.DoEvents()
        ' Person 1003 belongs to household 502, barcode 0000502.
        Assert.Equal("0000502 受付　次郎", strName)
        ' Closing reception also closes or hides the menu.
        Assert.True(menu.IsDisposed OrElse Not menu.Visible)
    End Sub

    <Fact>
    Public Sub J03_受付は受付日と場所_辞退_ゆうちょ口座を1つのトランザクションで登録し履歴を残す()
        画面("cmd個別受付", "frm個別受付", "0000501",
           Sub(f)
               Dim dgv As DataGridView = DirectCast(部品(f, "dgvFamilyInfo"), DataGridView)
               ' Row 1 is the wife, 1002; making it current is what the decline check applies to.
               dgv.CurrentCell = dgv.Rows(1).Cells(1)
               選ぶ(f, "chkDecline", True)
               ' Column 6 shows 辞退 as soon as the box is checked.
               Assert.Equal("辞退", dgv.Rows(1).Cells(6).Value)
               選ぶ(f, "rdoSupplyWayPostOffice", True)
               入力(f, "txtBookNo0", "10170", "txtBookNo1", "87654321", "txtBookAccountName", "ｷｭｳﾌ ﾀﾛｳ")
               押す(f, "btnAccept")
           End Sub)
        ' The household becomes 受付済 (state 4) with today's date, place 1 and terminal T1. The
        ' total falls from 25000 to 10000 once the wife declines.
        Assert.Equal("4|" & 今日 & "|1|T1|10000", 給付(501, "[状態フラグ],[受付日],[受付場所コード],[受付端末],[給付額計]"))
        ' A post office account is stored as method 2 with bank code 9900. The first book number
        ' becomes the branch code and the second the account number.
        Assert.Equal("2|9900|10170|87654321|ｷｭｳﾌ ﾀﾛｳ|0", 行("受付.dbo.[振込情報]", "[世帯コード]=501", "[支給方法区分],[金融機関コード],[支店コード],[口座番号],[口座名義人カナ],[削除フラグ]"))
        Assert.Equal("1", 行("受給者.dbo.[個人情報]", "[個人番号]=1002", "[定額給付辞退フラグ]"))
        Assert.Equal("|", 行("受給者.dbo.[個人情報]", "[個人番号]=1001", "[定額給付辞退フラグ],[定額給付辞退日]"))
        ' One history row is written for each of the three tables.
        Assert.Equal({1L, 1L, 1L}, {件数("受付処理履歴_給付情報", 501), 件数("受付処理履歴_振込情報", 501), 件数("受付処理履歴_個人情報", 501)})
    End Sub

    <Fact>
    Public Sub 該当の無いバーコードはメッセージを出し何も表示しない()
        画面("cmd個別受付", "frm個別受付", "0009999", Sub(f) Assert.Equal("", 部品(f, "lblPersonName").Text))
        Assert.Contains("該当する給付情報がありません。", mMessages)
    End Sub

    <Fact>
    Public Sub J04_F2の詳細検索で複数見つかれば一覧から選んだ世帯を表示する()
        Dim strBarcode As String = Nothing
        ' Birth date S45.1.1 (1970-01-01) matches persons 1003, 1004 and 1005, so the result list
        ' opens.
        mDialogs("frm詳細検索") = Sub(d)
                                   入力(d, "txtPersonBD", "S45.1.1")
                                   押す(d, "btnSearch")
                               End Sub
        mDialogs("frm氏名検索結果表示") = Sub(d)
                                        Dim dgv As DataGridView = DirectCast(部品(d, "dgvList"), DataGridView)
                                        ' All three matches are listed.
                                        Assert.Equal(3, dgv.RowCount)
                                        ' The third row is expected to be household 503's person.
                                        dgv.CurrentCell = dgv.Rows(2).Cells(0)
                                        押す(d, "btnOK")
                                    End Sub
        画面("cmd個別受付", "frm個別受付", "",
           Sub(f)
               キー(f, Keys.F2)
               ' This is read after F2 returns, because the search dialogs are modal and were
               ' handled by the watcher.
               strBarcode = 部品(f, "txtBarcode").Text
           End Sub)
        Assert.Equal("0000503", strBarcode)
    End Sub

    <Fact>
    Public Sub J05_F1のメモを更新するとメモ情報と履歴に残る()
        mDialogs("frmメモ機能") = Sub(d)
                                  入力(d, "txtMemo", "電話あり")
                                  押す(d, "btnUpdate")
                              End Sub
        画面("cmd個別受付", "frm個別受付", "0000502", Sub(f) キー(f, Keys.F1))
        ' The memo is stored in the memo database.
        Assert.Equal("電話あり", 値("SELECT [メモ] FROM メモ.dbo.[メモ情報] WHERE [世帯コード]=502"))
        ' Updating the memo writes one history row.
        Assert.Equal(1L, 件数("受付処理履歴_メモ情報", 502))
    End Sub

    <Fact>
    Public Sub J06_返戻は返戻理由と返戻日を登録する()
        画面("cmd返戻", "frm返戻", "0000501",
           Sub(f)
               ' Index 2 is stored as 返戻理由 2.
               DirectCast(部品(f, "cmbReason"), ComboBox).SelectedIndex = 2
               押す(f, "btnAccept")
           End Sub)
        ' The household moves to state 2 with today's return date, and 受付日 stays NULL.
        Assert.Equal("2|2|" & 今日 & "|", 給付(501, "[状態フラグ],[返戻理由],[返戻日],[受付日]"))
    End Sub

    <Fact>
    Public Sub J07_審査OKは発送済みの世帯を受付と審査済にし給付方法を登録する()
        画面("cmd審査OK", "frm審査OK", "0000501",
           Sub(f)
               選ぶ(f, "rdoSupplyWayCash", True)
               押す(f, "btnAccept")
           End Sub)
        ' Review OK moves the household to state 5, result 0, and sets both the review date and
        ' the reception date to today.
        Assert.Equal("5|0|" & 今日 & "|" & 今日, 給付(501, "[状態フラグ],[審査結果],[審査日],[受付日]"))
        ' Cash is stored as 支給方法区分 3.
        Assert.Equal("3", 行("受付.dbo.[振込情報]", "[世帯コード]=501", "[支給方法区分]"))
    End Sub

    <Fact>
    Public Sub 支給区分選択のフラグ101があると審査OKは給付方法が無ければ登録しない()
        画面("cmd審査OK", "frm審査OK", "0000502", Sub(f) 押す(f, "btnAccept"))
        Assert.Contains("給付方法を選択してください。", mMessages)
        ' The household's state and review result are unchanged.
        Assert.Equal("1|", 給付(502, "[状態フラグ],[審査結果]"))
    End Sub

    <Fact>
    Public Sub 審査OKのF7とF8は基底の既定値でなく審査OKの規則で使えるようになる()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ]=4 WHERE [世帯コード]=502")
        画面("cmd審査OK", "frm審査OK", "0000503",
           Sub(f)
               ' 振込済(状態8)の世帯は審査OKできないので F8 も使えない
               Assert.False(部品(f, "btnF08").Enabled)
               ' F7(交付通知書)は状態5～7で審査OK、支給方法1～3の世帯だけ
               部品(f, "txtBarcode").Text = "0000502"
               キー(部品(f, "txtBarcode"), Keys.Enter)
               ' Household 502 was set to state 4, outside 5–7, so F7 is disabled.
               Assert.False(部品(f, "btnF07").Enabled)
               実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ]=7 WHERE [世帯コード]=503")
               部品(f, "txtBarcode").Text = "0000503"
               キー(部品(f, "txtBarcode"), Keys.Enter)
               Assert.True(部品(f, "btnF07").Enabled)
           End Sub)
    End Sub

    <Fact>
    Public Sub J08_審査NGは不備理由と審査結果1を登録する()
        画面("cmd審査NG", "frm審査NG", "0000501",
           Sub(f)
               DirectCast(部品(f, "cmbReason"), ComboBox).SelectedIndex = 1
               押す(f, "btnAccept")
           End Sub)
        Assert.Equal("5|1|1|" & 今日, 給付(501, "[状態フラグ],[審査結果],[不備理由],[審査日]"))
    End Sub

    <Fact>
    Public Sub J09_口座情報入力の3画面は口座を登録し口座登録済にする_銀行と支店は検索画面から選べる()
        ' 検索画面の名称欄で Enter を押すと絞り込み、決定で一覧の行を選ぶ
        For Each strPair As String() In {New String() {"frm銀行検索", "住友"}, New String() {"frm銀行支店検索", "渋谷"}}
            ' Each search dialog types its keyword, presses Enter to filter and takes the current
            ' row with OK.
            Dim strKey As String = strPair(1)
            mDialogs(strPair(0)) = Sub(d)
                                       入力(d, "txtKey", strKey)
                                       キー(部品(d, "txtKey"), Keys.Enter)
                                       押す(d, "btnOK")
                                   End Sub
        Next
        画面("cmd口座情報入力", "frm口座情報入力", "0000501",
           Sub(f)
               選ぶ(f, "rdoSupplyWayBank", True)
               選ぶ(f, "rdoBankItem0", True)
               キー(部品(f, "txtBankNameNo"), Keys.Enter)
               ' Enter in the empty bank number field opens the bank search and then the branch
               ' search, and their choices fill both labels.
               Assert.Equal("住友銀行 渋谷支店", 部品(f, "lblBankName").Text & " " & 部品(f, "lblBranchName").Text)
               入力(f, "txtAccountNo", "1234567", "txtAccountName", "ｷｭｳﾌ ﾀﾛｳ")
               押す(f, "btnAccept")
           End Sub)
        画面("cmd口座情報入力銀行", "frm口座情報入力一般", "0000502",
           Sub(f)
               選ぶ(f, "rdoBankItem1", True)
               入力(f, "txtBankNameNo", "0009", "txtBranchNameNo", "001", "txtAccountNo", "7654321", "txtAccountName", "ｳｹﾂｹ ｼﾞﾛｳ")
               押す(f, "btnAccept")
           End Sub)
        画面("cmd口座情報入力ゆうちょ", "frm口座情報入力ゆうちょ", "0000504",
           Sub(f)
               入力(f, "txtBookNo0", "10170", "txtBookNo1", "87654321", "txtBookAccountName", "ｳｹﾂｹ ｼﾛｳ")
               押す(f, "btnAccept")
           End Sub)
        Dim str項目 As String = "[支給方法区分],[金融機関コード],[支店コード],[口座種類コード],[口座番号]"
        ' The search picked bank 9, branch 2, and rdoBankItem0 gave account type 1.
        Assert.Equal("1|9|2|1|1234567", 行("受付.dbo.[振込情報]", "[世帯コード]=501", str項目))
        ' rdoBankItem1 gives account type 2.
        Assert.Equal("1|9|1|2|7654321", 行("受付.dbo.[振込情報]", "[世帯コード]=502", str項目))
        ' A post office account has no account type, and its book numbers go into the branch code
        ' and account number.
        Assert.Equal("2|9900|10170||87654321", 行("受付.dbo.[振込情報]", "[世帯コード]=504", str項目))
        For Each lng As Long In {501, 502, 504}
            ' All three screens set state 6, result 0 and today's registration date.
            Assert.Equal("6|0|" & 今日, 給付(lng, "[状態フラグ],[審査結果],[口座情報登録日]"))
        Next
    End Sub

    <Fact>
    Public Sub J10_現金支給は確認のうえ支給完了にする()
        画面("cmd現金支給", "frm現金支給", "0000502", Sub(f) 押す(f, "btnAccept"))
        ' A confirmation message appears and is answered Yes.
        Assert.Contains(mMessages, Function(s) s.StartsWith("支給完了を登録します。"))
        ' Cash payment sets state 8, both results to 0, and the transfer and reception dates to
        ' today.
        Assert.Equal("8|0|0|" & 今日 & "|" & 今日, 給付(502, "[状態フラグ],[審査結果],[振込み結果],[振込み日],[受付日]"))
        Assert.Equal("3", 行("受付.dbo.[振込情報]", "[世帯コード]=502", "[支給方法区分]"))
    End Sub

    <Fact>
    Public Sub J11_Ctrlを押したF6の申請情報修正で日付を直すと履歴を残し表示しなおす()
        Dim strShown As String = Nothing
        mDialogs("frm申請情報修正") = Sub(d)
                                     入力(d, "txtDatePost", "H27.4.2")
                                     押す(d, "btnUpdate")
                                 End Sub
        画面("cmd個別受付", "frm個別受付", "0000501",
           Sub(f)
               キー(f, Keys.F6 Or Keys.Control)
               ' The label is read after the dialog closes, when the form has shown the data
               ' again.
               strShown = 部品(f, "lblProgressDatePost").Text
           End Sub)
        Assert.Equal("2015/04/02", 給付(501, "[発送日]"))
        ' The screen shows the stored date in era format.
        Assert.Equal("平成27年4月2日", strShown)
        Assert.Equal(1L, 件数("受付処理履歴_給付情報", 501))
    End Sub

    <Fact>
    Public Sub J12_Ctrlを押したF10のリセットは受付済の世帯を発送済に戻し辞退を消す()
        実行("UPDATE 受付.dbo.[定額給付情報] SET [状態フラグ]=4,[受付日]='2015/05/01',[受付場所コード]='1' WHERE [世帯コード]=501")
        実行("UPDATE 受給者.dbo.[個人情報] SET [定額給付辞退フラグ]='1' WHERE [個人番号]=1002")
        画面("cmd個別受付", "frm個別受付", "0000501", Sub(f) キー(f, Keys.F10 Or Keys.Control))
        ' Reset clears 受付日 and 受付場所コード and sets state back to 1.
        Assert.Equal("1||", 給付(501, "[状態フラグ],[受付日],[受付場所コード]"))
        ' The wife's decline flag is cleared.
        Assert.Equal("", 行("受給者.dbo.[個人情報]", "[個人番号]=1002", "[定額給付辞退フラグ]"))
        Assert.Contains("初期化を実行しました。", mMessages)
        ' A household with no transfer data gets no second confirmation.
        Assert.DoesNotContain(mMessages, Function(s) s.Contains("振込データが出力済み"))
    End Sub

    <Fact>
    Public Sub 支給済みの世帯のリセットは2度確認し口座を消して削除の印を付ける()
        画面("cmd個別受付", "frm個別受付", "0000503", Sub(f) キー(f, Keys.F10 Or Keys.Control))
        ' A paid household asks a second confirmation, and the watcher answers Yes to both.
        Assert.Contains(mMessages, Function(s) s.StartsWith("この申し込みは振込データが出力済みとなっています。"))
        Assert.Equal("1|", 給付(503, "[状態フラグ],[振込み結果]"))
        ' The payment method and bank code are cleared and 削除フラグ is set to 1.
        Assert.Equal("||1", 行("受付.dbo.[振込情報]", "[世帯コード]=503", "[支給方法区分],[金融機関コード],[削除フラグ]"))
    End Sub

    <Fact>
    Public Sub J14_F9は項目名64のフォルダにあるバーコード名の申請書画像を表示する()
        Directory.CreateDirectory(Path.Combine(mFolder, "Image"))
        ' A 40x20 bitmap is made so its size shows that this very file was displayed.
        Using bmp As New Drawing.Bitmap(40, 20)
            bmp.Save(Path.Combine(mFolder, "Image", "0000501.jpg"), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        実行("UPDATE 受付.dbo.[項目名] SET [翻訳１]=N'" & mFolder.Replace("/", "\") & "\Image\' WHERE [項目種別コード]='64'")
        Dim size As Drawing.Size = Nothing
        ' The action records the size of the image shown in the viewer.
        mDialogs("frm画像表示") = Sub(d) size = DirectCast(部品(d, "picImage"), PictureBox).Image.Size
        画面("cmd個別受付", "frm個別受付", "0000501", Sub(f) キー(f, Keys.F9))
        Assert.Equal(New Drawing.Size(40, 20), size)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is disposed first so no tick runs while the database is closed and the folder
        ' deleted.
        mTimer.Dispose()
        データベースを閉じてフォルダを消す(mFolder)
    End Sub

End Class
