''' <summary>
''' 起動(設定ファイル→DB作成・接続→メインメニュー)と、画面の SQL が頼る DB の規則
''' (複数 DB にまたがるトランザクション、ロールバック、NULL、日付)。大域変数を使うので1クラスで順に実行する。
''' </summary>
Public Class StartAndDatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder, because xUnit creates a new instance of the class for every
    ''' test. The GUID in "N" format is 32 hex digits without hyphens. The ini file and the database
    ''' for that test both live under this folder, and Dispose deletes it.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), "EturanKanriTest_" & Guid.NewGuid().ToString("N"))

    ''' <summary>新しいフォルダに設定ファイルを書き、起動準備を行う。</summary>
    Private Sub 起動(ByVal str情報参照制限 As String)
        一時フォルダで起動(mFolder, New String() {}, {"情報参照制限=" & str情報参照制限})
    End Sub

    ''' <summary>
    ''' Show is called so the form's Load handling runs before the caller reads the title and the
    ''' button states. The caller must Close the form itself.
    ''' </summary>
    Private Function メニューを開く() As Form
        Dim frm As New frmメインメニュー
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Find with True also searches nested containers. Indexing (0) throws when no control has that
    ''' name, so a renamed button fails the test instead of yielding Nothing.
    ''' </summary>
    Private Shared Function ボタン(ByVal frm As Form, ByVal strName As String) As Control
        Return frm.Controls.Find(strName, True)(0)
    End Function

    <Fact>
    Public Sub 新しいDBで起動するとメニューが項目名の機能フラグを作り_フラグと利用者の制限でボタンを決める()
        起動("0")
        Assert.Equal("受付窓口", g受付場所名)
        Dim frm As Form = メニューを開く()
        Assert.Equal("臨時福祉給付金 管理メニュー", frm.Text)
        ' The count of 4 expects one row for each of the four listed keys, all with 属性１ = '0',
        ' once the menu has opened on a fresh database.
        Assert.Equal(4L, CLng(値("SELECT COUNT(*) FROM v項目名_詳細設定 WHERE キー１ IN ('091','092','093','101') AND 属性１ = '0'")))
        Assert.False(ボタン(frm, "cmd個別受付").Enabled)
        Assert.False(ボタン(frm, "cmd審査OK").Enabled)
        Assert.True(ボタン(frm, "cmd再発行").Enabled)
        frm.Close()
        ' The database is closed before the ini is rewritten, so the second 起動準備 reopens it with
        ' the new 情報参照制限 value.
        gobjDB.CloseDataBase()

        ' 受付を使う設定にし、情報参照制限のある利用者で開き直す
        File.WriteAllText(Path.Combine(mFolder, "EturanKanri.ini"), File.ReadAllText(Path.Combine(mFolder, "EturanKanri.ini")).Replace("情報参照制限=0", "情報参照制限=1"))
        Assert.True(mdlメイン.起動準備(Path.Combine(mFolder, "EturanKanri.ini")))
        ' Only keys 101 and 091 of item type 41 are switched to '1'. The next checks show that
        ' 個別受付 follows the flag, while 受付一括 and 再発行 stay disabled for a user with 情報参照制限=1.
        Assert.True(gobjDB.DbExecute("UPDATE 項目名 SET 属性１ = '1' WHERE 項目種別コード = '41' AND キー１ IN ('101','091')", 60))
        frm = メニューを開く()
        Assert.True(ボタン(frm, "cmd個別受付").Enabled)
        Assert.False(ボタン(frm, "cmd受付一括").Enabled)
        Assert.False(ボタン(frm, "cmd再発行").Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub 受給者DBの更新と受付DBへの履歴は1つのトランザクションで戻り_また確定する()
        起動("0")
        Dim strPerson As String = "受給者.dbo.[個人情報]"
        Dim strHistory As String = "受付.dbo.[受付処理履歴_個人情報]"
        Assert.True(gobjDB.DbExecute("INSERT INTO " & strPerson & " ([個人番号],[国籍区分],[世帯コード],[漢字氏名]) VALUES (1001,0,501,N'元')", 60))

        ' The rollback pass runs first, so the name returns to '元' and no history row is left. The
        ' commit pass then repeats the same update. Expected results are '元' with count 0, then
        ' '変更' with count 1. This shows that the 受給者 update and the 受付 history insert share one
        ' transaction.
        For Each blnCommit As Boolean In {False, True}
            Assert.True(gobjDB.DbBeginTrans())
            Assert.True(gobjDB.DbExecute("UPDATE " & strPerson & " SET [漢字氏名]=N'変更' WHERE [個人番号]=1001", 60))
            Assert.True(gobjHistory.InsertHistoryPerson(1001, 0, HistoryAction.UPDATE), gobjHistory.ErrorMessage)
            Assert.True(If(blnCommit, gobjDB.DbCommitTrans(), gobjDB.DbRollbackTrans()))
            Assert.Equal(If(blnCommit, "変更", "元"), 値("SELECT [漢字氏名] FROM " & strPerson & " WHERE [個人番号]=1001"))
            ' 'u1' is the ユーザーID that 一時フォルダで起動 writes into the ini.
            Assert.Equal(If(blnCommit, 1L, 0L), CLng(値("SELECT COUNT(*) FROM " & strHistory & " WHERE [個人番号]=1001 AND [ユーザー名]='u1' AND [漢字氏名]=N'変更'")))
        Next
        ' 開いていないトランザクションは確定できず、理由が残る
        Assert.False(gobjDB.DbCommitTrans())
        Assert.NotEqual("", gobjDB.エラー内容)
    End Sub

    <Fact>
    Public Sub NULLは空文字に_和暦で入力した日付はDBの日付型として戻る()
        起動("0")
        Dim obj管理 As New C管理ベース
        Dim rs As ADODB.Recordset = Nothing
        Assert.True(obj管理.データ抽出("SELECT 項目種別コード,キー１,翻訳１,属性１ FROM 項目名 WHERE 項目種別コード = '00' AND キー１ = '02'", rs, 30))
        ' Row 00/02 has a NULL 属性１. NullToSpace turns that DBNull into "".
        Assert.True(IsDBNull(rs.Fields("属性１").Value))
        Assert.Equal("", CDB.NullToSpace(rs.Fields("属性１").Value))
        rs.Close()
        ' A query on a table that does not exist returns False and leaves its reason in エラー内容.
        Assert.False(obj管理.データ抽出("SELECT * FROM 無い表", rs, 30))
        Assert.NotEqual("", obj管理.エラー内容)

        Dim dte As Date
        ' 平成 year 27 is 2015, because 平成 year 1 is 1989. Formatting the date back with "gy年M月d日"
        ' must give the same text.
        Assert.True(C日付.TryParse("平成27年3月31日", dte))
        Assert.Equal("平成27年3月31日", C日付.和暦変換(dte, "gy年M月d日"))
        Dim strTable As String = "受付.dbo.[定額給付情報]"
        Assert.True(obj管理.SQL実行("INSERT INTO " & strTable & " ([種別コード],[国籍区分],[世帯コード],[受付日]) VALUES (0,0,501," & CDB.To日付型(dte) & ")", 30))
        ' The insert sets no 発送日, so [発送日] IS NULL together with 世帯コード 501 selects the row just
        ' written. Reading it back must give a Date, not a string.
        Dim objDate As Object = 値("SELECT [受付日] FROM " & strTable & " WHERE [世帯コード]=501 AND [発送日] IS NULL")
        Assert.IsType(Of Date)(objDate)
        Assert.Equal(New Date(2015, 3, 31), objDate)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        データベースを閉じてフォルダを消す(mFolder)
    End Sub

End Class
