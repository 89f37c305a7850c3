' Shared constants, enums and helpers for the ledger report screens. The date helpers call
' Day_Conv from iClassLibrary and then reshape its text, shortening a two-character era to one
' character and padding date parts with spaces. The move functions read fields of a C抽出 record
' into st異動情報. 異動情報_転出 accepts only the three move-out reasons, and 最優先異動情報 picks the candidate
' with the smallest priority string. 異動情報出力編集 turns either result into the text a given report
' shows. The other helpers resolve DB names, folders and ini settings, record outputs and fill
' combo boxes, reading the globals gobjユーザー and gobjIni情報.
Imports EturanKanri.C選挙人台帳管理

' 閲覧・名簿の規則のテスト(tests/EturanKanri.Tests)が Friend の部品を使う
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("EturanKanri.Tests")>

Module mdl2019

    Public Const gDebug As Boolean = False

    '令和
    Public Const 行政区CD_市 As String = "0"

    '国民投票　抽出　判別用
    Public Const 台帳_通常選挙 As String = "E_SENDAI"
    Public Const 台帳_国民投票 As String = "E_TOUDAI"

    '国民投票　判定
    Public Const 初めてField As String = "d_syokai"
    Public Const 初めてValue As String = "1"

    '国民投票　異動事由
    Public Const 異動事由_国外転出 As String = "11"
    Public Const 異動事由_県外転出 As String = "12"
    Public Const 異動事由_県内転出 As String = "13"
    ''' <summary>
    ''' These strings equal the enm異動事由 values and are compared with record field strings, so "11"
    ''' matches while "011" does not.
    ''' </summary>
    Public Const 異動事由_十一条 As String = "21"
    Public Const m続き柄_世帯主 As String = "02"
    ''' <summary>
    ''' Numbered from 1; 出力記録登録 stores the number as text, so ＰＤＦ出力 is recorded as "3".
    ''' </summary>
    Public Enum enmProcess
        検索 = 1
        プレビュー
        ＰＤＦ出力
    End Enum
    Public Enum enm異動事由
        国外転出 = 11
        県外転出 = 12
        県内転出 = 13
        十一条 = 21
    End Enum
    Public Enum m処理
        検索
        プレビュー
        PDF出力
        名簿一覧データ抽出
        名簿一覧破棄
        名簿一覧
    End Enum
    Public Enum m名簿種別
        通常選挙
        国民投票
    End Enum
    ''' <summary>
    ''' 帳票用の日付をフォーマット変換　＠0-0 Ｖ　⇒　@零ヮ令和５年１１月３０日
    ''' </summary>
    ''' <param name="pDate">@0-0 Ｖ　</param>
    ''' <param name="pZeroSuppress">0サプレッス　有＝True</param>
    ''' <returns></returns>
    Function DateFormatKanji1(ByVal pDate As String, Optional ByVal pZeroSuppress As Boolean = False) As String
        ' Asks Day_Conv for format Ws. Only when the first two characters are both outside ASCII
        ' letters and digits is the second one dropped and the spaces filled or removed; otherwise
        ' the text is returned as converted.
        Dim day As String
        day = iClassLibrary.icom_Win.Day_Conv(pDate, "Ws")
        If day Like "[!A-Za-z0-9][!A-Za-z0-9]*" Then
            ' Keeps the first character and everything from the third, so a five-character text
            ' ABCDE becomes ACDE.
            day = Left(day, 1) + Mid(day, 3)
            If pZeroSuppress Then
                day = day.Replace(" ", "")
            Else
                day = day.Replace(" ", "0")
            End If
        End If
        Return day
    End Function
    ''' <summary>
    ''' 日付をス区切り　元号令和だけ　ス区切りしない　R06-02-21　⇒　R 06 02 21
    ''' </summary>
    ''' <param name="pDate"></param>
    ''' <returns></returns>
    Function DateFormatSpace_(pDate As String) As String

        Dim sep As String = "."
        Dim str As String = iClassLibrary.icom_Win.Day_Conv(pDate, "G" + sep)

        '年月日に分けて　パディング
        Dim temp() As String
        temp = Split(str, sep)
        Dim strDate As String = ""
        For i = 0 To temp.Length - 1
            If i >= 1 Then
                strDate += sep
            End If
            If IsNumeric(temp(i)) Then
                ' Numeric parts are right-aligned in two characters: 6 becomes a space followed by
                ' 6, while 12 or 123 stay as they are.
                strDate += temp(i).PadLeft(2, " ")
            Else
                ' A letter followed by one digit, such as R6, becomes R 6; any other non-numeric
                ' part is kept unchanged.
                If temp(i).Length = 2 AndAlso temp(i) Like "[A-Z]#" Then
                    'YR-04-03　⇒　R 04 03
                    strDate += temp(i)(0) + " " + temp(i)(1)
                Else
                    strDate += temp(i)
                End If
            End If
        Next
        Return strDate
    End Function
    ''' <summary>
    ''' Pads like DateFormatSpace_, but on an already converted string; a non-numeric part of two or
    ''' more characters whose second-to-last character is not a digit gets a space before its last
    ''' character.
    ''' </summary>
    Function DateFormatSpace(pDate As String, pSep As String) As String

        Dim temp() As String
        temp = Split(pDate, pSep)
        Dim strDate As String = ""
        For i = 0 To temp.Length - 1
            If i >= 1 Then
                strDate += pSep
            End If
            If IsNumeric(temp(i)) Then
                strDate += temp(i).PadLeft(2, " ")
            Else
                ' Left(Right(x, 2), 1) is the second-to-last character: 令6 gives 令 6, while R12 is
                ' left alone because 1 is a digit.
                If temp(i).Length >= 2 AndAlso IsNumeric(Left(Right(temp(i), 2), 1)) = False Then
                    'YR045-203　⇒　R045 203
                    strDate += Left(temp(i), temp(i).Length - 1) + " " + Right(temp(i), 1)
                Else

                    strDate += temp(i)
                End If
            End If
        Next
        Return strDate
    End Function
    ''' <summary>
    ''' Same loop as DateFormatSpace_, applied to a caller-supplied string and separator.
    ''' </summary>
    Function DateFormatSpaceOld(pDate As String, pSep As String) As String

        Dim temp() As String
        temp = Split(pDate, pSep)
        Dim strDate As String = ""
        For i = 0 To temp.Length - 1
            If i >= 1 Then
                strDate += pSep
            End If
            If IsNumeric(temp(i)) Then
                strDate += temp(i).PadLeft(2, " ")
            Else
                If temp(i).Length = 2 AndAlso temp(i) Like "[A-Z]#" Then
                    'YR-04-03　⇒　R 04 03
                    strDate += temp(i)(0) + " " + temp(i)(1)
                Else
                    strDate += temp(i)
                End If
            End If
        Next
        Return strDate
    End Function
#Region "庁内用帳票　異動情報編集　"
    ''' <summary>
    ''' Fields start as Nothing, and VB compares Nothing as equal to an empty string, so 異動情報出力編集
    ''' treats an unset str異動事由 as empty.
    ''' </summary>
    Structure st異動情報
        Dim str異動事由 As String
        Dim str異動事由名 As String
        Dim str異動日 As String
        Dim str異動優先順 As String
        Dim str異動先 As String
        Dim str異動先自治体コード As String
        Dim str異動先自治体名 As String
        Dim str異動先都道府県名 As String
    End Structure

    '住基から取得した転出情報を整理する
    Function 異動情報_転出(p抽出 As C抽出) As st異動情報
        Dim stc As New st異動情報
        With p抽出
            ' Any reason other than the three move-out codes returns the structure with every
            ' field Nothing.
            Select Case .FieldValue("d_outjiu")
                Case 異動事由_国外転出,
                    異動事由_県外転出,
                    異動事由_県内転出
                Case Else
                    GoTo EXIT_SUB
            End Select
            stc.str異動日 = .FieldValue("d_outmday")
            stc.str異動事由 = .FieldValue("d_outjiu")
            stc.str異動事由名 = .FieldValue("転出異動事由名")
            stc.str異動先自治体コード = .FieldValue("d_mjcd")
            ' A destination code of 48000 or above counts as abroad. The comparison is on strings,
            ' so it follows numeric order only for five-digit codes: 13101 gets its names, while
            ' 99999 gets 国外.
            If stc.str異動事由 = 異動事由_国外転出 OrElse stc.str異動先自治体コード >= "48000" Then
                stc.str異動先自治体名 = "国外"
                stc.str異動先都道府県名 = "国外"
            Else
                stc.str異動先自治体名 = .FieldValue("異動先自治体名")
                stc.str異動先都道府県名 = .FieldValue("異動先都道府県名")
            End If
        End With
EXIT_SUB:
            Return stc
    End Function

    Enum enm異動情報出力形式
        名簿 = 1
        抄本
        閲覧
    End Enum
    '出力する帳票により整形
    Function 異動情報出力編集(ByVal p形式 As enm異動情報出力形式,
                        ByVal p異動情報 As st異動情報) As st異動情報
        Dim 転出異動事由制限 As Integer = enm異動事由.国外転出
        Dim stc As New st異動情報
        With stc
            ' Only str異動事由名 and str異動先自治体名 are filled in the result; an empty or Nothing reason
            ' returns every field Nothing.
            If p異動情報.str異動事由 <> "" Then
                ' For reasons other than the three move-out codes, such as 21, the name passes
                ' through and no destination is set.
                .str異動事由名 = p異動情報.str異動事由名
                Select Case p異動情報.str異動事由
                    Case 異動事由_国外転出,
                        異動事由_県外転出,
                        異動事由_県内転出
                        Select Case p形式
                            Case enm異動情報出力形式.名簿,
                            enm異動情報出力形式.閲覧
                                ' 名簿 and 閲覧 show the fixed label 転出, while 抄本 keeps the reason's
                                ' own name.
                                .str異動事由名 = "転出"
                        End Select
                        Select Case p異動情報.str異動事由
                            Case 異動事由_国外転出
                                .str異動先自治体名 = "国外"
                            Case 異動事由_県外転出
                                ' Example: 県外転出 with code 13101 gives the municipality name for 抄本
                                ' and the prefecture name for 名簿 or 閲覧; a code of 48000 or above
                                ' gives 国外 for all three.
                                If p異動情報.str異動先自治体コード >= ("48000") Then
                                    .str異動先自治体名 = "国外"
                                Else
                                    If p形式 = enm異動情報出力形式.抄本 Then
                                        .str異動先自治体名 = p異動情報.str異動先自治体名
                                    Else
                                        .str異動先自治体名 = p異動情報.str異動先都道府県名
                                    End If
                                End If
                            Case 異動事由_県内転出
                                ' Moves within the prefecture show the municipality name in every
                                ' format.
                                .str異動先自治体名 = p異動情報.str異動先自治体名
                        End Select
                End Select
            End If
        End With
        Return stc
    End Function


    '庁内用帳票での異動事由優先順
    'ソート順が最も優先順が高い単一の異動情報を抽出
    Function 最優先異動情報(p抽出 As C抽出) As st異動情報
        Dim stc選挙人 As st選挙人台帳
        Dim str異動日 As String = ""
        Dim str異動事由 As String = ""
        Dim str異動事由名 As String = ""
        Dim str異動優先順 As String = ""
        Dim stc最優先異動 As New st異動情報
        With p抽出
            stc選挙人.転出異動日 = .FieldValue("d_outmday")
            stc選挙人.選管異動日１ = .FieldValue("d_smday1")
            stc選挙人.選管異動日２ = .FieldValue("d_smday2")
            stc選挙人.住基異動日 = .FieldValue("d_jmday")
            stc選挙人.転出異動事由 = .FieldValue("d_outjiu")
            stc選挙人.選管異動事由１ = .FieldValue("d_sjiu1")
            stc選挙人.選管異動事由２ = .FieldValue("d_sjiu2")
            stc選挙人.住基異動事由 = .FieldValue("d_jjiu")
            stc選挙人.転出異動事由名 = .FieldValue("転出異動事由名")
            stc選挙人.選管異動事由１名 = .FieldValue("選管異動事由１名")
            stc選挙人.選管異動事由２名 = .FieldValue("選管異動事由２名")
            stc選挙人.住基異動事由名 = .FieldValue("住基異動事由名")
            stc選挙人.転出異動事由優先順 = .FieldValue("転出異動事由優先順")
            stc選挙人.選管異動事由１優先順 = .FieldValue("選管異動事由１優先順")
            stc選挙人.選管異動事由２優先順 = .FieldValue("選管異動事由２優先順")
            stc選挙人.住基異動事由優先順 = .FieldValue("住基異動事由優先順")
        End With

        '--優先順判定 昇順で 最優先=最小値　A < B
        '異動優先順でBlankとZZZは値を置き換え
        str異動日 = stc選挙人.住基異動日
        str異動事由 = stc選挙人.住基異動事由
        str異動事由名 = stc選挙人.住基異動事由名
        ' Starts with the 住基 candidate; each later one replaces the current choice only when its
        ' priority is strictly smaller, so on a tie the earlier candidate in the order 住基, 選管1,
        ' 選管2, 転出 wins.
        str異動優先順 = 異動優先順最低値(stc選挙人.住基異動事由優先順)

        ' The comparison is on strings, with blanks turned into ZZZ so that they sort after digits
        ' and capitals. Example: with 住基 blank (ZZZ), 選管1 at 020 and 転出 at 010, 選管1 is chosen here
        ' and 転出 later replaces it.
        If 異動優先順最低値(stc選挙人.選管異動事由１優先順) < str異動優先順 Then
            str異動日 = stc選挙人.選管異動日１
            str異動事由 = stc選挙人.選管異動事由１
            str異動事由名 = stc選挙人.選管異動事由１名
            str異動優先順 = stc選挙人.選管異動事由１優先順
        End If
        If 異動優先順最低値(stc選挙人.選管異動事由２優先順) < str異動優先順 Then
            str異動日 = stc選挙人.選管異動日２
            str異動事由 = stc選挙人.選管異動事由２
            str異動事由名 = stc選挙人.選管異動事由２名
            str異動優先順 = stc選挙人.選管異動事由２優先順
        End If
        If 異動優先順最低値(stc選挙人.転出異動事由優先順) < str異動優先順 Then
            str異動日 = stc選挙人.転出異動日
            str異動事由 = stc選挙人.転出異動事由
            str異動事由名 = stc選挙人.転出異動事由名
            str異動優先順 = stc選挙人.転出異動事由優先順
        End If
        stc最優先異動.str異動日 = str異動日
        stc最優先異動.str異動事由 = str異動事由
        stc最優先異動.str異動事由名 = str異動事由名
        stc最優先異動.str異動優先順 = str異動優先順
        ' The destination code and name come from the record whichever candidate won, and the
        ' prefecture name stays Nothing.
        stc最優先異動.str異動先自治体コード = p抽出.FieldValue("d_mjcd")
        stc最優先異動.str異動先自治体名 = p抽出.FieldValue("異動先自治体名")
        Return stc最優先異動
    End Function
    Private Function 異動優先順最低値(ByVal str異動優先順 As String) As String
        ' Blank or whitespace-only priorities become ZZZ; other values are returned untrimmed.
        If str異動優先順.Trim = "" Then
            str異動優先順 = "ZZZ"
        Else
        End If
        Return str異動優先順
    End Function

#End Region

    Friend Function 表示用登録番号(ByVal str申請日 As String, ByVal 申請連番 As String) As String
        Return str申請日 & "-" & 申請連番
    End Function

#Region "台帳・出力先・出力記録"
    ''' <summary>台帳の状態フィールド(_DV、_11条 など)の値</summary>
    Public Enum enm該当
        _非該当 = 0
        _該当 = 1
    End Enum

    Public Enum 帳票分類Old
        選挙人名簿
        名簿抄本
    End Enum

    ''' <summary>台帳DB番号の台帳DB名(表名の前に付ける。例 名簿閲覧_台帳1.dbo.)</summary>
    Friend Function 台帳DB名(ByVal int台帳ＤＢ番号 As Integer) As String
        Dim obj As New C選挙人台帳管理
        ' Uses the default indexed property of C選挙人台帳管理 with the DB number.
        Return obj(int台帳ＤＢ番号)
    End Function

    ''' <summary>iDirect2.exe のあるフォルダ(実行ファイルのフォルダの iDirect2)</summary>
    Friend Function PathIDirect2Installed() As String
        Return IO.Path.Combine(Application.StartupPath, "iDirect2")
    End Function

    ''' <summary>
    ''' PDF の出力先。blnToUserDir なら利用者の保存先(担当行政区のファイル保存先)、
    ''' そうでなければ(無いときも)設定ファイル [PDF] PdfFolder、それも無ければ実行ファイルのフォルダ。
    ''' </summary>
    Friend Function PathToOutputPDF(ByVal blnToUserDir As Boolean) As String
        Dim strPath As String = String.Empty
        ' Each step runs only while the path is still empty: with blnToUserDir True and an empty
        ' PDF保存Dir, the ini value is tried, then Application.StartupPath.
        If blnToUserDir Then strPath = gobjユーザー.PDF保存Dir
        If String.IsNullOrEmpty(strPath) Then gobjIni情報.取得("PDF", "PdfFolder", strPath)
        If String.IsNullOrEmpty(strPath) Then strPath = Application.StartupPath
        Return strPath
    End Function

    ''' <summary>
    ''' PDF(CSV)1ファイルに入れる頁の数。設定ファイル [PDF一覧表行数] の 帳票分類名 の値、無ければ区切らない(Integer.MaxValue)。
    ''' </summary>
    Friend Function PDF一覧表行数(ByVal p帳票分類 As 帳票分類Old) As Integer
        Return 設定行数("PDF一覧表行数", p帳票分類)
    End Function

    ''' <summary>PDF一覧表行数 と同じ。設定ファイルの [PDF帳票行数] から読む。</summary>
    Friend Function PDF帳票行数(ByVal p帳票分類 As 帳票分類Old) As Integer
        Return 設定行数("PDF帳票行数", p帳票分類)
    End Function

    Private Function 設定行数(ByVal strSection As String, ByVal p帳票分類 As 帳票分類Old) As Integer
        Dim int行数 As Integer
        ' The key is the enum member name, such as 名簿抄本; a value of 50 gives 50, while 0, a
        ' negative number or non-numeric text gives Integer.MaxValue.
        If Integer.TryParse(gobjIni情報.値(strSection, p帳票分類.ToString), int行数) AndAlso int行数 > 0 Then Return int行数
        Return Integer.MaxValue
    End Function

    ''' <summary>出力記録(画面名・処理・抽出クエリ)を登録する。失敗したら strエラー内容 に理由を返す。</summary>
    Friend Function 出力記録登録(ByVal str画面名 As String, ByVal pProcess As enmProcess, ByVal w抽出 As C抽出データ, ByRef strエラー内容 As String) As Boolean
        Dim obj As New C出力記録管理
        Dim st As New C出力記録管理.st出力記録
        st.出力画面名 = str画面名
        st.出力処理CD = pProcess.ToString("d")
        st.抽出クエリ = w抽出.抽出クエリ
        If obj.登録(st) Then Return True
        ' strエラー内容 is written only on failure and is left as passed on success.
        strエラー内容 = obj.エラー内容
        Return False
    End Function

    ''' <summary>項目種別のうち、行政区ごとに項目名を持つもの(町丁目マスタ。キー２が行政区CD)</summary>
    Friend Function Is行政区別項目種別(ByVal str項目種別 As String) As Boolean
        Return str項目種別 = "22"
    End Function

    ''' <summary>
    ''' 管理区分の項目名を「キー１：翻訳１」で objCBO に設定する(値はキー１)。lstAdd の項目を先に置く。
    ''' 失敗したら strエラー内容 に理由を返す。
    ''' </summary>
    Friend Function 項目名データ取得(ByVal str台帳ＤＢ名 As String, ByVal str管理区分 As String, ByVal str管理区分詳細 As String,
                              ByVal objCBO As ComboBox, ByRef strエラー内容 As String,
                              ByVal strKey1 As String, ByVal strKey2 As String, ByVal strKey3 As String,
                              Optional ByVal lstAdd As List(Of C項目名管理.st項目名) = Nothing) As Boolean
        Dim objItem As New C項目名管理
        objItem.対象ＤＢ名 = str台帳ＤＢ名
        ' On a failed search it returns before the combo box is touched.
        If Not objItem.項目名検索(str管理区分, str管理区分詳細, strKey1, strKey2, strKey3) Then
            strエラー内容 = objItem.エラー内容
            Return False
        End If
        Dim lstコンボ As New Cコンボアイテム
        ' lstAdd entries come first, then the search results in their order. Each text is the key,
        ' a full-width colon and the translation, with the key as the value, as in 01：A.
        If lstAdd IsNot Nothing Then
            For Each st As C項目名管理.st項目名 In lstAdd
                lstコンボ.アイテム追加(st.キー１ & "：" & st.翻訳１, st.キー１)
            Next
        End If
        For i As Integer = 0 To objItem.項目名件数 - 1
            lstコンボ.アイテム追加(objItem(i).キー１ & "：" & objItem(i).翻訳１, objItem(i).キー１)
        Next
        lstコンボ.コンボ設定(objCBO)
        Return True
    End Function

    ''' <summary>フォルダを選ばせる。OK なら strフォルダ に入れて True。</summary>
    Friend Function フォルダ参照(ByRef strフォルダ As String, Optional ByVal strメッセージ As String = "フォルダを指定してください。") As Boolean
        Using objFolderDialog As New FolderBrowserDialog With {.Description = strメッセージ, .ShowNewFolderButton = True}
            ' Starts at strフォルダ when that folder exists, otherwise at My Documents; on cancel
            ' strフォルダ is left unchanged.
            objFolderDialog.SelectedPath = If(IO.Directory.Exists(strフォルダ), strフォルダ, My.Computer.FileSystem.SpecialDirectories.MyDocuments)
            If objFolderDialog.ShowDialog() <> DialogResult.OK Then Return False
            strフォルダ = objFolderDialog.SelectedPath
        End Using
        Return True
    End Function

    ''' <summary>日付を和暦(元号2文字、半角数字)にする: 20231130 → 令和5年11月30日</summary>
    Function DateFormatKanji2Hankaku(ByVal pDate As String) As String
        Return iClassLibrary.icom_Win.Day_Conv(pDate, "W")
    End Function

    ''' <summary>DateFormatKanji1 と同じく元号を1文字にし、区切りで空白を入れる: 20240221 → 令 6. 2.21</summary>
    Function DateFormatKanji1Space(ByVal pDate As String, ByVal pSep As String) As String
        Dim day As String = iClassLibrary.icom_Win.Day_Conv(pDate, "W" & pSep)
        ' Applies the same era shortening as DateFormatKanji1, then DateFormatSpace pads each
        ' part. If the conversion returned 令和6.2.21 with a period separator, the result would be 令
        ' 6. 2.21.
        If day Like "[!A-Za-z0-9][!A-Za-z0-9]*" Then day = Left(day, 1) + Mid(day, 3)
        Return DateFormatSpace(day, pSep)
    End Function
#End Region

End Module
