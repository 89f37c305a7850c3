Option Explicit On

''' <summary>
''' 管理プログラムの起動と、各画面が共通に使う大域変数・列挙・メッセージ関数。
''' </summary>
Partial Public Module mdlメイン

#Region "大域変数"
    ''' <summary>
    ''' These objects are filled by 起動準備. Until it succeeds they are Nothing; gobjErrorLog is the
    ''' exception, as it is created here.
    ''' </summary>
    Public gobjIni情報 As CIni情報
    Public gobjDB As CDB
    Public gobjDBRelate As Cデータベース関連定義
    Public gobjHistory As C受付履歴管理
    Public gobjユーザー As Cユーザー情報
    Public gobjErrorLog As New エラーメッセージ
    ''' <summary>0:臨時福祉給付金 1:子育て世帯臨時特例給付金</summary>
    Public gSystemMode As Integer
    ''' <summary>
    ''' Both come from start-up: the code is read from the settings file and the name is looked up
    ''' once from it.
    ''' </summary>
    Public g受付場所コード As String = String.Empty
    Public g受付場所名 As String = String.Empty
    ''' <summary>
    ''' Set only by SetgDateDatum, so it holds the default Date until that has run.
    ''' </summary>
    Public gDATE_DATUM As Date
    ''' <summary>行政区CDごとのファイル保存先(ActDB SENCOM)</summary>
    Public gActSaveDir As New Dictionary(Of String, String)
#End Region

#Region "列挙・構造体"
    ''' <summary>
    ''' Two names per value, so 臨時給付金 and c定額 are the same value and compare equal.
    ''' </summary>
    Public Enum cモード As Integer
        c定額 = 0
        c子育て = 1
        臨時給付金 = c定額
        子育て給付金 = c子育て
    End Enum

    ''' <summary>
    ''' Uses the same 0 and 1 as cモード and gSystemMode.
    ''' </summary>
    Public Enum emSystem As Integer
        臨時給付 = 0
        子育て特例 = 1
    End Enum

    Public Structure s給付金区分
        Dim 区分ID As Integer
        Dim 区分名称 As String
        Dim 区分金額 As Integer
    End Structure

    ''' <summary>
    ''' 定額給付情報.[状態フラグ] の値。None/Fault は値の読めない行の印で、DBには無い。
    ''' </summary>
    Public Enum ProgressCode As Integer
        ''' <summary>
        ''' Many names share a value: 受付P, 審査未受付済 and 口座未再発送 are all 4. A stored number cannot tell
        ''' which name was meant, and ToString of such a value may give any of them. None and Fault
        ''' take the Integer extremes, outside the stored values 0–90 listed here.
        ''' </summary>
        None = Integer.MinValue
        未発送P = 0
        未申請 = 0
        発送P = 1
        返戻P = 2
        再発送P = 3
        受付P = 4
        審査未受付済 = 4
        口座未再発送 = 4
        審査P = 5
        審査結果未 = 5
        入力完了 = 5
        口座登録P = 6
        口座要内容確認 = 6
        データ作成P = 7
        口座要再発送 = 7
        振込P = 8
        Provision = 8
        辞退P = 9
        給付P = 10
        不支給P = 11
        ChngP = 12
        差押P = 16
        戻入済 = 18
        保留P = 90
        DeleteWaiting = 90
        Fault = Integer.MaxValue
    End Enum

    ''' <summary>受付処理履歴_*.[処理種別]</summary>
    Public Enum HistoryAction As Byte
        INSERT = 1
        UPDATE = 2
        DELETE = 3
    End Enum
#End Region

#Region "起動"
    ''' <summary>
    ''' Looked for in the executable's folder, not the current directory.
    ''' </summary>
    Private Const INI_FILE_NAME As String = "EturanKanri.ini"

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread.
    ''' </summary>
    <STAThread()>
    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' Returns silently because 起動準備 has already shown the reason for the failure.
        If Not 起動準備(IO.Path.Combine(My.Application.Info.DirectoryPath, INI_FILE_NAME)) Then Return

        Dim lngPersonNumber As Long
        ' A numeric first argument is handed to the menu as a person number. Anything else, or no
        ' argument, opens the plain menu.
        If args.Length > 0 AndAlso Long.TryParse(args(0), lngPersonNumber) Then
            Application.Run(New frmメインメニュー(lngPersonNumber))
        Else
            Application.Run(New frmメインメニュー())
        End If

        ' Runs once the menu form closes and Application.Run returns.
        gobjDB.CloseDataBase()
    End Sub

    ''' <summary>
    ''' 設定ファイルを読み、データベースを開き、利用者・受付場所・処理履歴など大域変数を用意する。
    ''' できなければメッセージを出して False。
    ''' </summary>
    Public Function 起動準備(ByVal strIniFile As String) As Boolean
        ' The steps depend on one another. The settings give the database folder and names, the
        ' files must exist before CDB opens them, and 受付場所名取得 needs both gobjDB and gobjDBRelate.
        gobjIni情報 = New CIni情報(strIniFile)
        If Not gobjIni情報.読込み() Then
            メッセージ表示_エラー("設定ファイルを読み込めません。" & vbCrLf & gobjIni情報.ファイル名, "")
            Return False
        End If
        gSystemMode = gobjIni情報.SystemMode
        g受付場所コード = gobjIni情報.受付場所コード

        Dim strエラー As String = String.Empty
        ' データベース準備 reads gobjIni情報, so it must come after 読込み.
        If Not データベース準備(strエラー) Then
            メッセージ表示_エラー(メッセージ編集("データベースの作成でエラーが発生しました。", strエラー), "")
            Return False
        End If

        gobjDB = New CDB
        With gobjDB
            ' A relative DB_Server resolves to the same folder データベース準備 used for the files.
            .ConServer = データ格納先(gobjIni情報.DB_Server)
            .ConDatabase = gobjIni情報.DB_Database
            .ConUserID = gobjIni情報.DB_User
            .ConPassword = gobjIni情報.DB_Password
            If Not .OpenDataBase() Then
                メッセージ表示_エラー(メッセージ編集("データベースに接続できません。", .エラー内容), "")
                Return False
            End If
        End With

        gobjユーザー = New Cユーザー情報(gobjIni情報)
        gobjDBRelate = New Cデータベース関連定義
        ' An unknown code gives an empty name, while a failed query throws out of 起動準備 instead of
        ' returning False.
        g受付場所名 = 受付場所名取得(g受付場所コード)

        gobjHistory = New C受付履歴管理
        If Not gobjHistory.InitializeHistoryTableInfo() Then
            メッセージ表示_エラー(メッセージ編集("処理履歴の初期化でエラーが発生しました。", gobjHistory.ErrorMessage), "")
            ' Closed here because the database is already open, and Main returns without reaching
            ' its own close.
            gobjDB.CloseDataBase()
            Return False
        End If

        ' The ActDB save folders are optional. They are read only when ActDB_Database is set, and
        ' an error there only gives a warning, so start-up goes on.
        If gobjIni情報.ActDB_Database.Length > 0 Then
            gActSaveDir = New CActDBInfo().Getファイル保存先(strエラー)
            If strエラー.Length > 0 Then メッセージ表示_警告(strエラー, "")
        End If
        Return True
    End Function

    ''' <summary>
    ''' DB_Server が相対パスなら、実行ファイルのフォルダからのパスとする。
    ''' </summary>
    Friend Function データ格納先(ByVal strServer As String) As String
        ' Empty or absolute values pass through unchanged. For example, "Data" becomes the Data
        ' folder beside the executable.
        If String.IsNullOrEmpty(strServer) OrElse IO.Path.IsPathRooted(strServer) Then Return strServer
        Return IO.Path.Combine(My.Application.Info.DirectoryPath, strServer)
    End Function

    ''' <summary>
    ''' 設定ファイルに名のあるデータベースのうち、まだ無いものを Schema\*.sql から作る。
    ''' </summary>
    Friend Function データベース準備(ByRef strエラー As String) As Boolean
        Dim strFolder As String = データ格納先(gobjIni情報.DB_Server)
        ' Each row pairs a database name from the settings with the schema script that builds it,
        ' and several databases share one script.
        Dim dbList(,) As String = {{gobjIni情報.DB_Database, "受付"}, {gobjIni情報.DB_DatabaseU, "受付"},
                                   {gobjIni情報.DB_DatabaseJ, "受給者"}, {gobjIni情報.DB_DatabaseJR, "受給者"},
                                   {gobjIni情報.DB_DatabaseJK, "受給者"}, {gobjIni情報.DB_DatabaseM, "メモ"}}
        strエラー = String.Empty
        Try
            ' Makes the data folder if it is missing; CreateDirectory does nothing when the folder
            ' already exists.
            IO.Directory.CreateDirectory(strFolder)
            For i As Integer = 0 To dbList.GetUpperBound(0)
                Dim strDB As String = dbList(i, 0)
                ' Unset names are skipped, and a database whose .db file exists is left alone.
                ' This runs on every start but builds only the missing ones.
                If String.IsNullOrEmpty(strDB) Then Continue For
                If IO.File.Exists(IO.Path.Combine(strFolder, strDB & ".db")) Then Continue For
                Dim strScript As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Schema", dbList(i, 1) & ".sql")
                Dim con As New ADODB.Connection
                con.Open("Data Source=" & strFolder & ";Initial Catalog=" & strDB)
                Try
                    ' Splits the script at lines holding only GO, in any case, and sends each
                    ' non-blank batch on its own.
                    For Each strBatch As String In Text.RegularExpressions.Regex.Split(IO.File.ReadAllText(strScript, Text.Encoding.UTF8), "^\s*GO\s*$", Text.RegularExpressions.RegexOptions.Multiline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
                        If strBatch.Trim.Length > 0 Then con.Execute(strBatch)
                    Next
                Finally
                    ' Closed even when a batch fails. The exception then ends the loop, so later
                    ' databases are not built and those built earlier stay.
                    con.Close()
                End Try
            Next
            Return True
        Catch ex As Exception
            ' Only the text is handed back; the caller shows it.
            strエラー = ex.Message
            Return False
        End Try
    End Function

    Private Function 受付場所名取得(ByVal strコード As String) As String
        Dim rs As ADODB.Recordset = Nothing
        Dim strエラー As String = Nothing
        If Not パラメータ付き実行("SELECT [翻訳１] FROM " & gobjDBRelate.TableAccept("v項目名_受付場所") & " WHERE [キー１]=?", rs, strエラー, strコード) Then
            ' Throws rather than returning, so the error leaves 起動準備 as an exception.
            Throw New ApplicationException(strエラー)
        End If
        Dim strName As String = String.Empty
        If Not rs.EOF Then strName = CDB.NullToSpace(rs.Fields(0).Value).ToString
        rs.Close()
        Return strName
    End Function

    Friend Sub SetgDateDatum()
        ' Needs gobjDBRelate, so it can only run after 起動準備 has built it.
        gDATE_DATUM = gobjDBRelate.GetDateDatum()
    End Sub
#End Region

#Region "画面"
    ''' <summary>画面をモーダルで開き、閉じたら破棄する。</summary>
    Friend Sub ShowForm(ByVal frm As Form)
        ' A form shown with ShowDialog is only hidden when it closes, so it is disposed here.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>呼出し元を隠して画面を開き、閉じたら呼出し元を戻す。</summary>
    Friend Sub ScreenOpen(ByVal frm As Form, ByVal frm呼出し元 As Form)
        ' The caller is hidden while the dialog is up and shown again in Finally, even if
        ' ShowDialog throws. frm is not disposed here, so the caller still owns it.
        frm呼出し元.Hide()
        Try
            frm.ShowDialog()
        Finally
            frm呼出し元.Show()
        End Try
    End Sub

    Friend Sub マウスポインタWait(ByVal blnWait As Boolean)
        Cursor.Current = If(blnWait, Cursors.WaitCursor, Cursors.Default)
    End Sub

    ''' <summary>
    ''' Does the same as マウスポインタWait.
    ''' </summary>
    Friend Sub マウスポインタ設定(ByVal blnWait As Boolean)
        マウスポインタWait(blnWait)
    End Sub
#End Region

#Region "メッセージ"
    Private Function メッセージタイトル(ByVal strタイトル As String) As String
        ' A blank title falls back to the application's product name.
        If String.IsNullOrEmpty(strタイトル) Then Return Application.ProductName
        Return strタイトル
    End Function

    Friend Sub メッセージ表示_エラー(ByVal strメッセージ As String, Optional ByVal strタイトル As String = "")
        MessageBox.Show(strメッセージ, メッセージタイトル(strタイトル), MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Friend Sub メッセージ表示_警告(ByVal strメッセージ As String, Optional ByVal strタイトル As String = "")
        MessageBox.Show(strメッセージ, メッセージタイトル(strタイトル), MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Friend Sub メッセージ表示_情報(ByVal strメッセージ As String, Optional ByVal strタイトル As String = "")
        MessageBox.Show(strメッセージ, メッセージタイトル(strタイトル), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>はい で True。既定のボタンは はい。</summary>
    Friend Function メッセージ表示_確認(ByVal strメッセージ As String, Optional ByVal strタイトル As String = "") As Boolean
        Return MessageBox.Show(strメッセージ, メッセージタイトル(strタイトル), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Friend Function メッセージ表示_確認YesNo(ByVal strメッセージ As String, ByVal strタイトル As String, ByVal enmDefault As MessageBoxDefaultButton) As Boolean
        ' Like メッセージ表示_確認, but the caller picks the default button, e.g. Button2 to default to No.
        Return MessageBox.Show(strメッセージ, メッセージタイトル(strタイトル), MessageBoxButtons.YesNo, MessageBoxIcon.Question, enmDefault) = DialogResult.Yes
    End Function

    ''' <summary>メッセージの下の行に詳細(エラー内容)を付ける。</summary>
    Friend Function メッセージ編集(ByVal strメッセージ As String, ByVal str詳細 As String) As String
        ' If either part is empty, only the other is returned, with no blank line. For example,
        ' ("A", "B") gives A, a line break, then B.
        If String.IsNullOrEmpty(str詳細) Then Return strメッセージ
        If String.IsNullOrEmpty(strメッセージ) Then Return str詳細
        Return strメッセージ & vbCrLf & str詳細
    End Function

    ''' <summary>エラーログに1件書く。専用ログファイルが指定されていればそこへ書く。</summary>
    Friend Sub エラーログ書込み(ByVal strメッセージ As String, ByVal strタイトル As String)
        ' Re-entry guard: a call made while a write is in progress returns at once without
        ' logging.
        If bs専用ファイルに書込み中 Then Return
        bs専用ファイルに書込み中 = True
        Try
            Dim strFile As String = gstr専用ログファイル
            ' The dedicated file is used only when be専用ログファイル is True and a path is set. Otherwise
            ' a daily file under Log beside the executable is used.
            If Not be専用ログファイル OrElse String.IsNullOrEmpty(strFile) Then
                strFile = IO.Path.Combine(My.Application.Info.DirectoryPath, "Log", "エラー" & Now.ToString("yyyyMMdd") & ".log")
            End If
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strFile))
            ' One line per entry: time, title and message separated by tabs. CR-LF in the message
            ' is replaced by spaces so the entry stays on one line.
            IO.File.AppendAllText(strFile, Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & strタイトル & vbTab & strメッセージ.Replace(vbCrLf, " ") & vbCrLf, Text.Encoding.UTF8)
        Catch ex As Exception
            'ログが書けなくても処理は続ける
        Finally
            ' Reset in Finally, so a failed write does not block later entries.
            bs専用ファイルに書込み中 = False
        End Try
    End Sub
#End Region

#Region "値の変換・入力チェック"
    ''' <summary>満年齢。基準日・生年月日は和暦・西暦どちらの文字列でもよい。読めなければ 0。</summary>
    Friend Function 年齢計算(ByVal str基準日 As String, ByVal str生年月日 As String) As Integer
        Dim dte基準日, dte生年月日 As Date
        ' An unreadable date gives 0, which looks the same as a real age of 0.
        If Not C日付.TryParse(str基準日, dte基準日) OrElse Not C日付.TryParse(str生年月日, dte生年月日) Then Return 0
        Dim intAge As Integer = dte基準日.Year - dte生年月日.Year
        ' One year less until the birthday is reached. A reference date of month 3 day 1 with a
        ' birth date of month 3 day 2 gives the year difference minus 1, and a 29 February
        ' birthday counts from 1 March in other years.
        If dte基準日.Month < dte生年月日.Month OrElse (dte基準日.Month = dte生年月日.Month AndAlso dte基準日.Day < dte生年月日.Day) Then intAge -= 1
        Return intAge
    End Function

    ''' <summary>文字列かコントロールの Text が Nothing・空・空白だけなら True。</summary>
    Friend Function IsNullOrEmptyTrim(ByVal objValue As Object) As Boolean
        ' A Control is judged by its Text and any other object by ToString, so a number is never
        ' empty.
        If TypeOf objValue Is Control Then objValue = DirectCast(objValue, Control).Text
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return True
        Return objValue.ToString.Trim.Length = 0
    End Function

    ''' <summary>空でなければ前に改行を付ける。</summary>
    Friend Function 改行付加(ByVal str文字列 As String) As String
        ' Whitespace-only text counts as empty, so no stray line break is added.
        If String.IsNullOrEmpty(str文字列) OrElse str文字列.Trim.Length = 0 Then Return String.Empty
        Return vbCrLf & str文字列
    End Function

    ''' <summary>KeyPress で数字と制御文字(BackSpace 等)だけを通す。</summary>
    Friend Function 数字フィールド入力チェック(ByVal chrKey As Char) As Boolean
        ' Only ASCII 0–9 pass, and full-width digits are rejected.
        Return Char.IsControl(chrKey) OrElse (chrKey >= "0"c AndAlso chrKey <= "9"c)
    End Function

    ''' <summary>全角数字を半角にして返す。整数として読めれば True。</summary>
    Friend Function To半角整数値(ByRef str値 As String) As Boolean
        ' str値 is rewritten, half-width and trimmed, even when it turns out not to be an integer.
        str値 = C日付.半角化(str値).Trim
        Dim lng As Long
        ' Only a leading sign is allowed: "+12" and "-3" pass, while "1,000", "1.0" and values
        ' outside the Long range fail.
        Return Long.TryParse(str値, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, lng)
    End Function

    ''' <summary>日付として読めれば和暦(gy年M月d日)にする。読めなければそのまま。</summary>
    Friend Function 日付和暦変換(ByVal str日付 As String) As String
        Dim dte As Date
        ' Unreadable text comes back as given, so the screen can still show it.
        If C日付.TryParse(str日付, dte) Then Return C日付.和暦変換(dte, "gy年M月d日")
        Return str日付
    End Function

    Friend Function To日付型(ByVal dte As Date) As String
        Return CDB.To日付型(dte)
    End Function
#End Region

End Module
