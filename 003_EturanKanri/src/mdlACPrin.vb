Option Explicit On

Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' 給付金印刷.mdb(印刷用データベース)と帳票の印刷。印刷用データベースは 給付金印刷.org を写したもので、
''' 帳票は AccessReport(Access の帳票印刷の代わり)が印刷・プレビューする。
''' </summary>
Public Module mdlACPrin

    ''' <summary>印刷用データベースへの接続(OpenDataBase で開く)</summary>
    Public gConElect As ADODB.Connection
    ''' <summary>宛名ラベルを印刷するプリンタ(項目名 種別61)</summary>
    Public LabelPrinterName As String = String.Empty

    ''' <summary>
    ''' Base name shared by the template (.org), the working copy (.mdb), the build file (.org.tmp)
    ''' and the schema script Schema\給付金印刷.sql.
    ''' </summary>
    Private Const PRINT_DB_NAME As String = "給付金印刷"

    ''' <summary>印刷用データベースの拡張子の無いパス。custom に .org があればそちら。</summary>
    Friend Function 印刷DB名() As String
        Dim strApp As String = My.Application.Info.DirectoryPath
        ' A template under custom wins, and the working .mdb is then placed beside it, because
        ' every caller adds its extension to this same path.
        If File.Exists(Path.Combine(strApp, "custom", PRINT_DB_NAME & ".org")) Then Return Path.Combine(strApp, "custom", PRINT_DB_NAME)
        Return Path.Combine(strApp, PRINT_DB_NAME)
    End Function

    ''' <summary>
    ''' 印刷テンプレート(給付金印刷.org)がどこにも無ければ、Schema\給付金印刷.sql から実行ファイルのフォルダに作る。
    ''' </summary>
    Public Sub 印刷テンプレート準備()
        Dim strOrg As String = 印刷DB名() & ".org"
        ' An existing template is never rebuilt. This holds whether it sits in custom or beside
        ' the executable, so a changed schema script takes effect only after that file is deleted.
        If File.Exists(strOrg) Then Return
        ' The script runs against a .tmp file that is renamed only after it succeeds. A failed
        ' build therefore never leaves a file under the .org name, and the next call tries again.
        Dim strWork As String = strOrg & ".tmp"
        Dim con As New ADODB.Connection
        Try
            ' Removes a .tmp left by an earlier failed build, so the script starts on an empty
            ' file.
            If File.Exists(strWork) Then File.Delete(strWork)
            con.Open("Data Source=" & strWork)
            ' The whole script goes in one Execute call, without the GO splitting that データベース準備
            ' does.
            con.Execute(File.ReadAllText(Path.Combine(My.Application.Info.DirectoryPath, "Schema", PRINT_DB_NAME & ".sql"), Text.Encoding.UTF8))
            con.Close()
            File.Move(strWork, strOrg)
        Catch ex As Exception
            con.Close()
            メッセージ表示_エラー(メッセージ編集("印刷テンプレートを作成できません。", ex.Message), "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the working copy (.mdb), not the template, into gConElect. PrintSendLabel copies it
    ''' from the .org before calling this.
    ''' </summary>
    Public Function OpenDataBase() As Boolean
        Try
            gConElect = New ADODB.Connection
            gConElect.Open("Data Source=" & 印刷DB名() & ".mdb")
            Return True
        Catch ex As Exception
            ' Left as Nothing on failure so that CloseDataBase skips it.
            gConElect = Nothing
            メッセージ表示_エラー(メッセージ編集("印刷用データベースを開けません。", ex.Message), "")
            Return False
        End Try
    End Function

    Public Sub CloseDataBase()
        ' A second call, or a call after a failed OpenDataBase, does nothing because the field is
        ' Nothing.
        If gConElect IsNot Nothing Then
            gConElect.Close()
            gConElect = Nothing
        End If
    End Sub

    ''' <summary>印刷用データベースの 設定(Set1 "0":印刷 "1":プレビュー、Set2 帳票名)に従って帳票を印刷・プレビューする。</summary>
    Public Sub ExecProc(ByVal strMdbPath As String, ByVal strTitle As String)
        Dim con As New ADODB.Connection
        Try
            Dim strMode As String = String.Empty
            Dim strReport As String = String.Empty
            ' Opens the file given by path rather than using gConElect, so it works on any copy of
            ' the print database.
            con.Open("Data Source=" & strMdbPath)
            Dim rs As ADODB.Recordset = con.Execute("SELECT Set1, Set2 FROM 設定")
            ' With several rows in 設定 the last row's values win. With no rows both stay empty, so
            ' the mode is not "1" and the report is printed rather than previewed.
            Do Until rs.EOF
                strMode = CDB.NullToSpace(rs.Fields("Set1").Value).ToString
                strReport = CDB.NullToSpace(rs.Fields("Set2").Value).ToString
                rs.MoveNext()
            Loop
            rs.Close()
            ' The connection is closed before the file is handed to Output by its path.
            con.Close()
            ' Only "1" gives a preview; any other mode, including empty, prints. No printer name
            ' is passed here, unlike the label calls.
            AccessReport.Report.Output(strMdbPath, strReport, strMode = "1")
        Catch ex As Exception
            con.Close()
            メッセージ表示_エラー(メッセージ編集("帳票の印刷でエラーが発生しました。", ex.Message), strTitle)
        End Try
    End Sub

    ''' <summary>宛名ラベルを印刷する(dPMode "0":印刷 "1":プレビュー)。strMdb は拡張子の無い印刷用データベース。</summary>
    Public Sub PrintLabel(ByVal dPMode As String, ByVal strMdb As String, ByVal strReport As String, ByVal strTitle As String)
        Try
            ' strMdb comes without an extension, so .mdb is added here, and the output goes to
            ' LabelPrinterName.
            AccessReport.Report.Output(strMdb & ".mdb", strReport, dPMode = "1", LabelPrinterName)
        Catch ex As Exception
            メッセージ表示_エラー(メッセージ編集("ラベルの印刷でエラーが発生しました。", ex.Message), strTitle)
        End Try
    End Sub

    ''' <summary>
    ''' 1世帯分の送付ラベルを印刷する。labelData は バーコード・漢字氏名・カナ氏名・生年月日と性別・郵便番号・住所1・住所2。
    ''' 印刷用データベースを作り直し、申請書 に1行書いて帳票 strReport を印刷(strMode "1" はプレビュー)する。
    ''' </summary>
    Public Function PrintSendLabel(ByVal labelData() As String, ByVal strMode As String, ByVal strReport As String) As Boolean
        Const TITLE As String = "ラベル印刷"
        印刷テンプレート準備()
        ' Template, working copy and connection all use this one path. The steps therefore run in
        ' a fixed order: template, copy, open, write, close, print.
        Dim strMdb As String = 印刷DB名()
        Try
            ' Each label starts from a fresh copy of the template, so rows written for the
            ' previous label are not printed again.
            If File.Exists(strMdb & ".mdb") Then File.Delete(strMdb & ".mdb")
            File.Copy(strMdb & ".org", strMdb & ".mdb")
        Catch ex As Exception
            メッセージ表示_エラー(メッセージ編集("印刷用データベースを作成できません。", ex.Message), TITLE)
            Return False
        End Try
        ' OpenDataBase has already shown its own message, so only False is returned here.
        If Not OpenDataBase() Then Return False
        Try
            ' labelData needs entries 0 to 6, and a Nothing postcode is treated as blank.
            Dim str郵便番号 As String = If(labelData(4), "").Trim
            ' Address 2 gets a leading full-width space, which 住所表示番号 turns into "-", so the
            ' numbers on the two lines stay apart: …5 and 12 give 5-12, not 512. A blank postcode
            ' stores a single space, the same value CBar処理 returns when it finds no digits.
            Dim strBarcode As String = If(str郵便番号 = "", " ", CBar処理(str郵便番号, labelData(5), "　" & labelData(6)))
            ' Both inserts share one transaction, so a failure leaves neither row in the fresh
            ' copy.
            gConElect.BeginTrans()
            印刷DB実行("INSERT INTO 設定 (Set1,Set2,Set3) VALUES (?,?,'')", strMode, strReport)
            印刷DB実行("INSERT INTO 申請書 (バーコード,照会番号,送付氏名1,氏名カナ1,生年月日1,郵便番号,住所1,住所2,カスタマーバーコード) VALUES (?,?,?,?,?,?,?,?,?)",
                    labelData(0), labelData(0), labelData(1), labelData(2), labelData(3), str郵便番号, labelData(5), labelData(6), strBarcode)
            gConElect.CommitTrans()
        Catch ex As Exception
            gConElect.RollbackTrans()
            ' Closed on failure as well, so the file is not held open when the next label deletes
            ' and recopies it.
            CloseDataBase()
            メッセージ表示_エラー(メッセージ編集("印刷情報設定時(MDB)にエラーが発生しました", ex.Message), TITLE)
            Return False
        End Try
        ' Closed before printing, because Output reads the file by its path.
        CloseDataBase()
        Try
            ' True only when every step, the report output included, has succeeded.
            AccessReport.Report.Output(strMdb & ".mdb", strReport, strMode = "1", LabelPrinterName)
            Return True
        Catch ex As Exception
            メッセージ表示_エラー(メッセージ編集("ラベルの印刷でエラーが発生しました。", ex.Message), TITLE)
            Return False
        End Try
    End Function

    ''' <summary>印刷用データベースに、? の位置に値を入れた文を実行する。</summary>
    Friend Sub 印刷DB実行(ByVal strSql As String, ByVal ParamArray values() As Object)
        Dim cmd As New ADODB.Command
        ' Runs on gConElect, so OpenDataBase must have succeeded before this is called.
        cmd.ActiveConnection = gConElect
        cmd.CommandText = strSql
        For Each objValue As Object In values
            ' Every value is bound as text of up to 255 characters, in the order of the ? marks,
            ' and Nothing becomes an empty string rather than NULL. The parameters have no names,
            ' so only their position matters.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, If(objValue, "")))
        Next
        cmd.Execute()
    End Sub

#Region "カスタマバーコード"
    ''' <summary>
    ''' A character's position in this string is its value. 〇 to 九 are 0 to 9 and 十百千 are 10 to 12,
    ''' while 壱弐参 at 13 to 15 are brought back to 1 to 3 by 漢数字変換.
    ''' </summary>
    Private Const 漢数字 As String = "〇一二三四五六七八九十百千壱弐参"
    ''' <summary>この前の漢数字は番地などの数字として読む</summary>
    Private Const 番地語 As String = "丁目|丁|番地|番|号|地割|線|の|ノ"

    ''' <summary>
    ''' 郵便番号と住所から、カスタマバーコードの文字列を作る。スタートコード「(」、郵便番号7けた、住所表示番号13けた、
    ''' チェックデジット、ストップコード「)」の順。住所表示番号の英字は制御コード+数字の2けた、13けたに満たない分は CC4 で埋め、
    ''' 制御コード CC1～CC8 は a～h で表す。チェックデジットは各けたの値(数字 0～9、「-」10、CC1～CC8 11～18)の
    ''' 合計を19の倍数にする値。
    ''' </summary>
    Public Function CBar処理(ByVal str郵便番号 As String, ByVal str住所1 As String, ByVal str住所2 As String) As String
        ' Collects values rather than characters: 0–9 for digits, 10 for "-" and 11–18 for
        ' CC1–CC8. They become characters only at the end.
        Dim codes As New List(Of Integer)
        ' Only the digits of the postcode are kept, so "123-4567" and its full-width form give the
        ' same seven values. The number of digits is not checked.
        For Each c As Char In 半角化(If(str郵便番号, ""))
            If Char.IsDigit(c) Then codes.Add(AscW(c) - AscW("0"c))
        Next
        ' No postcode digits means no barcode, and a single space is returned.
        If codes.Count = 0 Then Return " "
        Dim address As New List(Of Integer)
        For Each c As Char In 住所表示番号(If(str住所1, "") & If(str住所2, ""))
            If Char.IsDigit(c) Then
                address.Add(AscW(c) - AscW("0"c))
            ElseIf c = "-"c Then
                address.Add(10)
            Else
                ' A～J は CC1、K～T は CC2、U～Z は CC3 に、アルファベット順の位置の1の位を続ける
                Dim intLetter As Integer = AscW(c) - AscW("A"c)
                address.Add(11 + intLetter \ 10)
                address.Add(intLetter Mod 10)
            End If
        Next
        ' The address part is held at exactly 13 values, and the cut can fall between the two
        ' values of a letter.
        If address.Count > 13 Then address.RemoveRange(13, address.Count - 13)
        Do While address.Count < 13
            ' 14 is CC4, the filler.
            address.Add(14)
        Loop
        codes.AddRange(address)
        ' Mod binds before minus, so this is 19 minus the remainder, folded back to 0 when the sum
        ' is already a multiple of 19. Example: 123-4567 gives 28, and address 3-1 gives 3+10+1
        ' plus ten fillers of 14, which is 154. The total is 182 = 9×19+11, so the check value is
        ' 8.
        codes.Add((19 - codes.Sum() Mod 19) Mod 19)
        Dim sb As New Text.StringBuilder("(")
        For Each intCode As Integer In codes
            ' Values 11–18 map to a–h, so CC1 is a and the filler CC4 is d. The check value can
            ' land on "-" or any of these letters too.
            If intCode < 10 Then
                sb.Append(ChrW(AscW("0"c) + intCode))
            ElseIf intCode = 10 Then
                sb.Append("-"c)
            Else
                sb.Append(ChrW(AscW("a"c) + intCode - 11))
            End If
        Next
        Return sb.Append(")"c).ToString
    End Function

    ''' <summary>カスタマーバーコード用に住所の町名部分を置き換える(「三丁目」の漢数字を算用数字にする)。</summary>
    Public Function RepChouNo(ByVal str住所 As String) As String
        ' Unlike 住所表示番号, this converts only numerals directly before 丁目 and keeps the rest of the
        ' address as written, e.g. 三丁目 → 3丁目 and 十二丁目 → 12丁目.
        Return Regex.Replace(If(str住所, ""), "[" & 漢数字 & "]+(?=丁目)", Function(m) 漢数字変換(m.Value).ToString)
    End Function

    ''' <summary>
    ''' 住所から住所表示番号(数字・英大文字・「-」)を抜き出す。最初の番地の数字より前(町域名まで)は使わない。
    ''' 丁目・番地・号などの前の漢数字は数字にし、それ以外の文字や2文字以上続く英字は「-」に、数字の後の階を表す F も
    ''' 「-」にし、続く「-」は1つに、英字の前後と両端の「-」は取る。
    ''' </summary>
    Friend Function 住所表示番号(ByVal str住所 As String) As String
        ' Full-width letters and digits become ASCII first, so the uppercasing and the [0-9A-Z]
        ' patterns below see them.
        Dim s As String = 半角化(str住所).ToUpperInvariant
        ' These marks are dropped outright rather than turned into "-".
        s = Regex.Replace(s, "[&/・.]", "")
        ' Numerals are converted only before a 番地語 word. Any other numerals stay as characters
        ' and, past the first digit, end up as "-".
        s = Regex.Replace(s, "[" & 漢数字 & "]+(?=" & 番地語 & ")", Function(m) 漢数字変換(m.Value).ToString)
        Dim m1 As Match = Regex.Match(s, "[0-9]")
        If Not m1.Success Then Return String.Empty
        ' Everything before the first digit, the part up to the town name, is discarded.
        s = s.Substring(m1.Index)
        ' Example: …町三丁目12番地5 became 3丁目12番地5 in the steps above and becomes 3-12-5 here.
        s = Regex.Replace(s, 番地語, "-")
        ' A run of two or more letters becomes "-", while a single letter is kept as part of the
        ' number.
        s = Regex.Replace(s, "[A-Z]{2,}", "-")
        ' A lone F after a digit, as in 5F, is a floor mark and becomes "-". The F in 5F2 is kept
        ' because a digit follows it.
        s = Regex.Replace(s, "(?<=[0-9])F(?![0-9A-Z])", "-")
        s = Regex.Replace(s, "[^0-9A-Z-]", "-")
        ' Collapses runs of hyphens, so 3--12 becomes 3-12.
        s = Regex.Replace(s, "-{2,}", "-")
        ' Hyphens touching a letter are removed, so 12-A-3 becomes 12A3.
        s = Regex.Replace(s, "-(?=[A-Z])|(?<=[A-Z])-", "")
        ' The result is empty when the address has no digit, which leaves the barcode's address
        ' part as all filler.
        Return s.Trim("-"c)
    End Function

    ''' <summary>漢数字を数にする。十・百・千があれば位取りの語として、無ければ1字ずつのけたとして読む(二十三 → 23、三〇五 → 305)。</summary>
    Private Function 漢数字変換(ByVal str漢数字 As String) As Long
        ' lngTotal holds the finished 十/百/千 terms, and lngDigit holds the digit waiting for the
        ' next unit or the end.
        Dim lngTotal As Long = 0
        Dim lngDigit As Long = 0
        ' Decided once for the whole string. With a unit present each digit replaces lngDigit;
        ' without one, digits are appended.
        Dim bln位 As Boolean = str漢数字.IndexOfAny("十百千".ToCharArray) >= 0
        For Each c As Char In str漢数字
            Dim intPos As Integer = "十百千".IndexOf(c)
            If intPos >= 0 Then
                ' A unit with no digit before it counts as one, so 十五 is 10+5 and 百 alone is 100.
                ' Example 二百三: 2, then 百 adds 200, then 三 leaves 3, giving 203.
                lngTotal += If(lngDigit = 0, 1, lngDigit) * CLng(10 ^ (intPos + 1))
                lngDigit = 0
            Else
                ' Both callers pass only runs matched from the 漢数字 class, so IndexOf finds every
                ' character.
                Dim intValue As Integer = 漢数字.IndexOf(c)
                If intValue > 12 Then intValue -= 12
                lngDigit = If(bln位, intValue, lngDigit * 10 + intValue)
            End If
        Next
        Return lngTotal + lngDigit
    End Function

    ''' <summary>全角の英数字・記号を半角に、長音やダッシュ類を「-」にする。</summary>
    Private Function 半角化(ByVal str As String) As String
        Dim sb As New Text.StringBuilder(str.Length)
        For Each c As Char In str
            ' FF01–FF5E is the full-width form of ASCII 21–7E, offset by FEE0. The full-width
            ' space U+3000 lies outside it and stays, later becoming "-" in 住所表示番号.
            If c >= ChrW(&HFF01) AndAlso c <= ChrW(&HFF5E) Then
                c = ChrW(AscW(c) - &HFEE0)
            ElseIf "ー‐―−─".IndexOf(c) >= 0 Then
                c = "-"c
            End If
            sb.Append(c)
        Next
        Return sb.ToString
    End Function
#End Region

End Module
