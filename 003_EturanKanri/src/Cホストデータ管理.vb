Option Explicit On

''' <summary>
''' ホスト(住基)データの取り込み。住民のファイル(1行1人、カンマ区切り、Shift_JIS、見出し行なし、
''' 項目は 取り込み項目 の順)を読み、個人情報に無い住民は追加し、ある住民(個人番号・国籍区分が同じ)は
''' 更新して、処理履歴を残す。読めない行はログに書いて飛ばす。全行を1つのトランザクションで登録する。
''' </summary>
Partial Public Class Cホストデータ管理
    Inherits C管理ベース

    Public Enum 取り込みデータ種別enum As Integer
        住基データ = 0
        住基異動データ = 1
    End Enum

#Region " 取り込み項目 "
    ''' <summary>取り込みファイルの項目の並び。名前は個人情報の列名。</summary>
    Public Shared ReadOnly 取り込み項目() As String = {
        "個人番号", "国籍区分", "世帯コード", "漢字氏名", "カナ氏名", "性別", "生年月日", "続柄コード", "続柄名",
        "現住所自治体コード", "現住所住所コード", "現住所郵便番号", "現住所１", "現住所２", "電話番号",
        "住民日", "住民届出日", "住定日", "住定届出日", "住定事由コード", "消除日", "消除届出日", "消除事由コード",
        "異動先自治体コード", "異動先住所コード", "異動先郵便番号", "異動先住所１", "異動先住所２",
        "送付先自治体コード", "送付先住所コード", "送付先郵便番号", "送付先住所１", "送付先住所２",
        "通称名漢字", "在留資格", "在留始期", "在留終期", "定額給付額区分", "定額給付リスト区分", "バーコード",
        "子育て給付金フラグ", "子育てバーコード", "成年被後見人フラグ", "ＤＶフラグ",
        "加算項目０１", "加算項目０２", "加算項目０３", "加算項目０４", "加算項目０５", "加算項目０６", "加算項目０７",
        "加算項目０８", "加算項目０９", "加算項目１０", "加算項目１１", "加算項目１２", "加算項目１３", "加算項目１４", "加算項目１５",
        "本世帯コード", "基本申請単位", "英字氏名", "通称名カナ", "氏名利用区分", "扶養主フラグ", "被扶養者フラグ", "課税状況",
        "申請書整理番号", "基準日郵便番号", "基準日住所コード", "基準日住所１", "基準日住所２"}

    ' 空にできない項目(個人情報のキーと世帯)
    Private Shared ReadOnly 必須項目() As String = {"個人番号", "国籍区分", "世帯コード"}
    ' 整数の項目
    Private Shared ReadOnly 数値項目() As String = {"個人番号", "国籍区分", "世帯コード", "現住所自治体コード", "現住所郵便番号",
        "異動先自治体コード", "異動先郵便番号", "送付先自治体コード", "送付先郵便番号", "本世帯コード", "基本申請単位", "基準日郵便番号"}
    ' 日付(yyyyMMdd)。在留始期・在留終期は日付型の列に入れ、他は8桁のまま入れる
    Private Shared ReadOnly 日付項目() As String = {"生年月日", "住民日", "住民届出日", "住定日", "住定届出日", "消除日", "消除届出日", "在留始期", "在留終期"}
    ''' <summary>
    ''' Only these two become Date values; the other date items are already checked as yyyyMMdd and
    ''' are stored as their 8-digit text.
    ''' </summary>
    Private Shared ReadOnly 日付型項目() As String = {"在留始期", "在留終期"}
#End Region

    ''' <summary>直前の取り込みで追加・更新・エラーとした行の数</summary>
    Friend 新規件数 As Integer
    ''' <summary>
    ''' These are reset at the start of each import; after a rollback 新規件数 and 更新件数 go back to 0, so
    ''' they count only rows kept in the database.
    ''' </summary>
    Friend 更新件数 As Integer
    Friend エラー件数 As Integer

    '''-------------------------------------------------------------------
    '''<summary>
    '''  ファイルを取り込む。読めない行は objログ に書いて数えるだけで、取り込みは続ける。</summary>
    '''<returns>ファイルが読めないかDBエラーならFalse(登録はすべて戻す)。理由は エラー内容</returns>
    '''-------------------------------------------------------------------
    Friend Function 取り込み(ByVal strファイル As String, ByVal objログ As Cホストデータ取り込みログ) As Boolean
        新規件数 = 0
        更新件数 = 0
        エラー件数 = 0
        ' The message is cleared, so after the call it holds only this import's failure.
        mstrエラー内容 = String.Empty

        Dim strLines() As String
        Try
            ' The whole file is read as Shift_JIS (code page 932) before any database work, so a
            ' file that cannot be read returns before a transaction is opened.
            strLines = IO.File.ReadAllLines(strファイル, Text.Encoding.GetEncoding(932))
        Catch ex As Exception
            mstrエラー内容 = ex.Message
            Return False
        End Try

        ' Every row is written inside this one transaction, which lets a later failure undo all of
        ' them.
        If Not gobjDB.DbBeginTrans() Then
            mstrエラー内容 = gobjDB.エラー内容
            Return False
        End If

        Dim blnRtn As Boolean = True
        For intLine As Integer = 0 To strLines.Length - 1
            ' Blank lines are skipped without being counted as errors.
            If strLines(intLine).Trim.Length = 0 Then Continue For
            ' Items are split on every comma and quotes are not treated specially, so a value
            ' containing a comma makes the row too long and it is logged as an error.
            Dim str項目() As String = strLines(intLine).Split(","c)
            If str項目.Length <> 取り込み項目.Length Then
                ' Line numbers in the log start at 1, and column -1 marks a fault of the whole
                ' row.
                objログ.ログ出力(False, intLine + 1, -1, "", str項目, "項目数が" & 取り込み項目.Length & "ではありません（" & str項目.Length & "）")
                エラー件数 += 1
                Continue For
            End If
            For intCol As Integer = 0 To str項目.Length - 1
                ' Items are trimmed before they are checked and stored, so " 123 " passes as a
                ' number.
                str項目(intCol) = str項目(intCol).Trim
            Next
            If Not 項目チェック(intLine + 1, str項目, objログ) Then
                エラー件数 += 1
                Continue For
            End If

            ' The first database failure stops the loop, and the remaining lines are not
            ' processed.
            blnRtn = 個人情報登録(str項目)
            If Not blnRtn Then Exit For
        Next

        If blnRtn Then
            ' Commit runs only when every row was written; a failed commit also leads to the
            ' rollback below.
            blnRtn = gobjDB.DbCommitTrans()
            If Not blnRtn Then mstrエラー内容 = gobjDB.エラー内容
        End If
        If Not blnRtn Then
            ' mstrエラー内容 keeps the earlier failure's message, which is then written to the log.
            gobjDB.DbRollbackTrans()
            新規件数 = 0
            更新件数 = 0
            objログ.ログ出力(mstrエラー内容)
        End If
        ' The summary line is written after every import that got as far as opening the
        ' transaction, whether it succeeded or not.
        objログ.単純ログ出力("新規 " & 新規件数 & "件　更新 " & 更新件数 & "件　エラー " & エラー件数 & "件")
        Return blnRtn
    End Function

    ' 1行の項目を調べ、誤りを項目ごとにログに書く。誤りが無ければTrue
    Private Function 項目チェック(ByVal int行番号 As Integer, ByVal str項目() As String, ByVal objログ As Cホストデータ取り込みログ) As Boolean
        ' All columns are checked, so one row can log several errors; the flag passed to the log
        ' tells the row's first error from later ones.
        Dim blnログ出力済 As Boolean = False
        For intCol As Integer = 0 To 取り込み項目.Length - 1
            Dim str列名 As String = 取り込み項目(intCol)
            Dim strエラー As String = String.Empty
            Dim lng値 As Long
            Dim dte値 As Date
            ' An empty item passes every check unless the column is required, and it is later
            ' stored as Nothing.
            If str項目(intCol).Length = 0 Then
                If Array.IndexOf(必須項目, str列名) >= 0 Then strエラー = "値がありません"
            ElseIf Array.IndexOf(数値項目, str列名) >= 0 AndAlso Not Long.TryParse(str項目(intCol), Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, lng値) Then
                strエラー = "数値ではありません"
            ElseIf str列名 = "国籍区分" AndAlso lng値 <> C選挙人台帳管理.国籍区分enum.日本人 AndAlso lng値 <> C選挙人台帳管理.国籍区分enum.外国人 Then
                strエラー = "0(日本人)か1(外国人)ではありません"
            ElseIf Array.IndexOf(日付項目, str列名) >= 0 AndAlso Not Date.TryParseExact(str項目(intCol), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dte値) Then
                strエラー = "日付(yyyyMMdd)ではありません"
            End If
            If strエラー.Length > 0 Then
                objログ.ログ出力(blnログ出力済, int行番号, intCol, str列名, str項目, strエラー)
                blnログ出力済 = True
            End If
        Next
        ' True only when no error was logged for the row.
        Return Not blnログ出力済
    End Function

    ' 1人分を個人情報に追加または更新し、処理履歴を残す
    Private Function 個人情報登録(ByVal str項目() As String) As Boolean
        ' The row has already passed 項目チェック, so both conversions succeed.
        Dim lng個人番号 As Long = CLng(str項目(0))
        Dim int国籍区分 As Integer = CInt(str項目(1))
        Dim strTable As String = gobjDBRelate.TableRecipient("個人情報")
        Dim rs As ADODB.Recordset = Nothing

        ' Counting rows with the same key pair decides below between UPDATE and INSERT.
        If Not パラメータ付き実行("SELECT COUNT(*) AS[件数] FROM " & strTable & " WHERE [個人番号]=? AND [国籍区分]=?;", rs, mstrエラー内容, lng個人番号, int国籍区分) Then
            Return False
        End If
        Dim bln有り As Boolean = gobjDBRelate.GetDBInteger(rs.Fields("件数").Value) > 0
        ' The recordset is closed here because rs is passed again for the write.
        rs.Close()

        Dim values As New List(Of Object)
        Dim strSet As New Text.StringBuilder
        For intCol As Integer = 0 To 取り込み項目.Length - 1
            Dim str列名 As String = 取り込み項目(intCol)
            ' Empty items go in as Nothing, so columns the file leaves blank are written without a
            ' value.
            If str項目(intCol).Length = 0 Then
                values.Add(Nothing)
            ElseIf Array.IndexOf(数値項目, str列名) >= 0 Then
                values.Add(CLng(str項目(intCol)))
            ElseIf Array.IndexOf(日付型項目, str列名) >= 0 Then
                values.Add(Date.ParseExact(str項目(intCol), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
            Else
                values.Add(str項目(intCol))
            End If
            ' The SET list skips the two key columns (index 0 and 1) and is built in the same
            ' loop, so its placeholders follow the order of values.
            If intCol > 1 Then strSet.Append(If(strSet.Length = 0, "", ",") & "[" & str列名 & "]=?")
        Next

        Dim strSql As String
        If bln有り Then
            ' キーの2項目は WHERE に回す
            values.RemoveRange(0, 2)
            ' With 72 items, the UPDATE has 70 SET placeholders followed by the 2 WHERE keys,
            ' which matches the 70 remaining values plus these 2 appended in the same order.
            values.Add(lng個人番号)
            values.Add(int国籍区分)
            strSql = "UPDATE " & strTable & " SET " & strSet.ToString & " WHERE [個人番号]=? AND [国籍区分]=?;"
        Else
            ' The INSERT lists all 72 columns in file order, with one "?" for each value.
            strSql = "INSERT INTO " & strTable & " ([" & String.Join("],[", 取り込み項目) & "]) VALUES (" &
                     String.Join(",", Enumerable.Repeat("?", 取り込み項目.Length)) & ");"
        End If
        If Not パラメータ付き実行(strSql, rs, mstrエラー内容, values.ToArray) Then
            Return False
        End If

        ' A failure here returns False, and 取り込み then rolls back the whole import, this person
        ' included.
        If Not gobjHistory.InsertHistoryPerson(lng個人番号, int国籍区分, If(bln有り, HistoryAction.UPDATE, HistoryAction.INSERT)) Then
            mstrエラー内容 = gobjHistory.ErrorMessage
            Return False
        End If
        ' The counters go up only after both the write and the history succeed.
        If bln有り Then
            更新件数 += 1
        Else
            新規件数 += 1
        End If
        Return True
    End Function

End Class
