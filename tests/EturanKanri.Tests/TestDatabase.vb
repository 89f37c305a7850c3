''' <summary>
''' 各テストクラスが共通に使う手続き：一時フォルダのデータベースで起動し、読み書きし、最後に閉じて消す。出たメッセージの文を読む。キーを押す。
''' </summary>
Friend Module TestDatabase

    ''' <summary>
    ''' strFolder に設定ファイル(データベースは strFolder\Data、利用者 u1 は DB 更新可)を書き、起動準備を行う。
    ''' strSystem・strUser の行は [System]・[User] の決まった行の後に付く。
    ''' </summary>
    Friend Sub 一時フォルダで起動(ByVal strFolder As String, ByVal strSystem() As String, ByVal strUser() As String)
        ' CreateDirectory does not fail when the folder already exists, so a test may start twice
        ' in the same folder.
        Directory.CreateDirectory(strFolder)
        Dim strIni As String = Path.Combine(strFolder, "EturanKanri.ini")
        ' The [DB] entries map U to 受付, J/JR/JK to 受給者, and M to メモ. The caller's strSystem lines
        ' go after the fixed [System] lines and before [User].
        Dim lines As New List(Of String) From {
            "[DB]", "DB_Server=" & Path.Combine(strFolder, "Data"),
            "DB_Database=受付", "DB_DatabaseU=受付", "DB_DatabaseJ=受給者", "DB_DatabaseJR=受給者", "DB_DatabaseJK=受給者", "DB_DatabaseM=メモ",
            "[System]", "SystemMode=0", "受付場所コード=1", "端末名称=T1"}
        lines.AddRange(strSystem)
        lines.AddRange({"[User]", "ユーザーID=u1", "DB更新可=1"})
        lines.AddRange(strUser)
        File.WriteAllText(strIni, String.Join(vbCrLf, lines), Text.Encoding.UTF8)
        Assert.True(mdlメイン.起動準備(strIni))
    End Sub

    ''' <summary>SELECT の1行目1列目(行が無ければ Nothing)。</summary>
    Friend Function 値(ByVal strSql As String) As Object
        Dim rs As ADODB.Recordset = Nothing
        ' The assertion message carries the database's エラー内容, so a failing SQL shows its reason.
        Assert.True(gobjDB.RsSelect(strSql, rs, 60), gobjDB.エラー内容)
        ' When the query returns no rows, the result is Nothing rather than an error.
        Dim obj As Object = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
        Return obj
    End Function

    Friend Sub 実行(ByVal strSql As String)
        Assert.True(gobjDB.DbExecute(strSql, 60), gobjDB.エラー内容)
    End Sub

    ''' <summary>データベースを閉じ、テストの一時フォルダを消す。</summary>
    Friend Sub データベースを閉じてフォルダを消す(ByVal strFolder As String)
        ' gobjDB may still be Nothing if startup never created it.
        If gobjDB IsNot Nothing Then gobjDB.CloseDataBase()
        ' DirectoryNotFoundException derives from IOException, so a folder that is already gone is
        ' ignored, as is one still locked. Other exception types still propagate.
        Try
            Directory.Delete(strFolder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>Mono のメッセージボックス(MessageBoxForm)に出ている文。</summary>
    Friend Function メッセージの文(ByVal f As Form) As String
        ' GetField returns Nothing when the form has no such private field, and GetValue then
        ' throws.
        Return CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
    End Function

    ''' <summary>キーを押す(画面ならファンクションキー、入力欄なら Enter)。利用者の押したキーと同じく、画面のキー処理(AcceptButton など)が取らなかったときだけ KeyDown に届く。</summary>
    Friend Sub キー(ByVal ctl As Control, ByVal key As Keys)
        ' Reading ctl.Handle creates the window handle if it does not exist yet.
        Dim msg As Message = Message.Create(ctl.Handle, &H100, New IntPtr(key), IntPtr.Zero)
        ' PreProcessMessage returns True when form-level key handling consumed the key, and in
        ' that case KeyDown must not be raised.
        If ctl.PreProcessMessage(msg) Then Exit Sub
        ' OnKeyDown is protected, so it is called through reflection.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(key)})
    End Sub

End Module
