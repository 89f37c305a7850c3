Option Strict Off
Option Explicit On


''' <summary>
''' 交付決定書印刷画面
''' </summary>
Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

#Region " 変数定義 "

    ''' <summary>
    ''' Holds the exception text when the query fails. Each extraction and each copy clears it
    ''' first, so it reflects only the latest call. ErrorMSG carries the message meant for the user.
    ''' </summary>
    Protected mstrエラー内容 As String

    ''' <summary>
    ''' Each extraction rebuilds this array from scratch. GetPrintData2 instead fills it as a
    ''' field-by-field copy of pKyuufuData.
    ''' </summary>
    Private dKyuufuData() As KYUUFU_DATA
    Private pKyuufuData() As KYUUFU_DATA
    ''' <summary>帳票のフォント(項目名 種別62)</summary>
    Private mFontName As String = String.Empty

#End Region

    ''' <summary>
    ''' 通知書を出す世帯を選び、世帯ごとに1件(代表者の氏名と送付先、口座)を dKyuufuData に入れる。
    ''' 無ければ ErrorMSG を入れて False。
    ''' </summary>
    Private Function GetPrintData() As Boolean
        Return 給付情報抽出(False)
    End Function

    ''' <summary>GetPrintData と同じ世帯の全員を、世帯ごとに代表者を先にして1人1件ずつ dKyuufuData に入れる。</summary>
    Private Function GetPrintDataMeisai() As Boolean
        Return 給付情報抽出(True)
    End Function

    ''' <summary>
    ''' 呼出し元がバーコードを渡していればその世帯、無ければ画面の条件(受付状況・期間と期間の日付の種類・支給区分・支給内容)で
    ''' 給付情報を選び、個人情報・振込情報・銀行マスタと合わせて dKyuufuData に入れる。
    ''' </summary>
    Private Function 給付情報抽出(ByVal bln明細 As Boolean) As Boolean
        ' The parameters are positional. Each "?" in SQL is matched by an Append in the same
        ' order: either the barcode alone, or the start date followed by the end date.
        Dim cmd As New ADODB.Command
        Dim SQL As String
        Dim str状態 As New List(Of String)
        Dim i As Integer

        mstrエラー内容 = ""
        cmd.ActiveConnection = gobjDB.Connection
        SQL = "SELECT K.[種別コード],K.[国籍区分],K.[世帯コード],K.[代表者番号],K.[バーコード],K.[支給番号],K.[状態フラグ],K.[世帯人数],K.[給付額計],"
        SQL &= " K.[受付日],K.[審査日],K.[振込み予定日],K.[振込み日],P.[個人番号],P.[カナ氏名],P.[続柄コード],P.[続柄名],P.[本世帯コード],"
        SQL &= " (CASE WHEN P.[漢字氏名] IS NOT NULL AND P.[漢字氏名] <> '' THEN P.[漢字氏名] ELSE P.[カナ氏名] END) AS 氏名,"
        SQL &= " dbo.ASFN_日付変換(P.[生年月日],'gggyy年MM月dd日',0) AS 生年月日,"
        SQL &= " P.[定額給付額区分],P.[子育て給付金フラグ],P.[定額給付辞退フラグ],P.[子育て給付辞退フラグ],P.[消除事由コード],P.[異動先住所１],"
        SQL &= " P.[基準日住所１],P.[基準日住所２],"
        ' Adds the columns 加算項目０１ to 加算項目１３. The two characters are full-width digits built from
        ' the tens and ones of i; for example, i = 13 gives "１" and "３".
        For i = 1 To 13
            SQL &= " P.[加算項目" & ChrW(&HFF10 + i \ 10) & ChrW(&HFF10 + i Mod 10) & "],"
        Next
        ' 送付先、異動先、現住所の順に、住所１のあるものを送付先とする
        For Each strCol As String In {"郵便番号", "住所コード", "住所１", "住所２"}
            ' Every branch tests its own 住所１ column rather than strCol. So the postal code,
            ' address code and both address lines all come from the same source address and never
            ' mix.
            SQL &= " (CASE WHEN P.[送付先住所１] IS NOT NULL AND P.[送付先住所１] <> '' THEN P.[送付先" & strCol & "]"
            SQL &= " WHEN P.[異動先住所１] IS NOT NULL AND P.[異動先住所１] <> '' THEN P.[異動先" & strCol & "]"
            ' The 現住所 column names drop the 住所 part of strCol. Thus 住所１ maps to 現住所１, while 郵便番号
            ' maps to 現住所郵便番号.
            SQL &= " ELSE P.[現住所" & strCol.Replace("住所１", "１").Replace("住所２", "２") & "] END) AS " & strCol & ","
        Next
        SQL &= " F.[支給方法区分],F.[金融機関コード],F.[支店コード],F.[口座種類コード],F.[口座番号],F.[口座名義人カナ],B.[銀行名],B.[支店名]"
        SQL &= " FROM " & 受付ＤＢ物理名 & "定額給付情報 K"
        SQL &= " INNER JOIN " & 受給者ＤＢ物理名 & "個人情報 P ON P.[世帯コード] = K.[世帯コード] AND P.[国籍区分] = K.[国籍区分]"
        SQL &= " LEFT JOIN " & 受付ＤＢ物理名 & "振込情報 F ON F.[種別コード] = K.[種別コード] AND F.[国籍区分] = K.[国籍区分]"
        ' Transfer rows whose 削除フラグ is '1' are left out of the join, and a NULL flag counts as not
        ' deleted. Households with no transfer row still appear, with NULL account columns.
        SQL &= " AND F.[世帯コード] = K.[世帯コード] AND ISNULL(F.[削除フラグ],'0') <> '1'"
        ' The master's bank and branch codes are cast to int before they are compared with F's
        ' codes.
        SQL &= " LEFT JOIN " & 受付ＤＢ物理名 & "銀行マスタ B ON F.[金融機関コード] = CAST(B.[銀行コード] AS int) AND F.[支店コード] = CAST(B.[支店コード] AS int)"
        ' gSystemMode is written into the SQL as a number. The same value later decides which
        ' benefit columns are read.
        SQL &= " WHERE K.[種別コード] = " & gSystemMode
        ' Without the detail flag, only the representative's own row is kept, giving one row per
        ' household.
        If Not bln明細 Then SQL &= " AND P.[個人番号] = K.[代表者番号]"
        ' A barcode passed by the caller bypasses every screen filter in the Else branch.
        If pバーコード <> "" Then
            SQL &= " AND K.[バーコード] = ?"
            cmd.Parameters.Append(cmd.CreateParameter("バーコード", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 20, pバーコード))
        Else
            If chk1_1.Checked Then str状態.Add("K.[状態フラグ] = 6")
            If chk1_2.Checked Then str状態.Add("(K.[状態フラグ] = 8 AND ISNULL(K.[振込み結果],'0') <> '1')")
            If chk1_3.Checked Then str状態.Add("K.[状態フラグ] IN (1,3)")
            If chk1_4.Checked Then str状態.Add("K.[状態フラグ] = 7")
            If chk1_5.Checked Then str状態.Add("(K.[状態フラグ] = 5 AND K.[審査結果] = '0' AND K.[給付額計] = 0)")
            If chk1_6.Checked Then str状態.Add("(K.[状態フラグ] = 5 AND K.[審査結果] = '0' AND F.[支給方法区分] = '3')")
            ' This returns before the array is emptied, so dKyuufuData keeps the results of the
            ' previous call.
            If str状態.Count = 0 Then
                ErrorMSG = "出力対象（受付状況）が選択されていません"
                Return False
            End If
            ' The OR terms are wrapped in one pair of parentheses, so they join the other AND
            ' conditions as a single group.
            SQL &= " AND (" & String.Join(" OR ", str状態) & ")"
            ' If both nationality boxes are cleared, no nationality remains. The query then
            ' returns nothing and the no-data message is set.
            If Not chk2_1.Checked Then SQL &= " AND K.[国籍区分] <> 0"
            If Not chk2_2.Checked Then SQL &= " AND K.[国籍区分] <> 1"
            ' These conditions filter on the left-joined F. So when either option is selected,
            ' households without a transfer row drop out.
            If optType1.Checked Then SQL &= " AND F.[支給方法区分] IN ('1','2')"
            If optType3.Checked Then SQL &= " AND F.[支給方法区分] = '3'"
            ' 期間は、選んだ日付(審査日・振込予定日・口座登録日)の開始日から終了日まで
            Dim str日付 As String = If(optType2_2.Checked, "振込み予定日", If(optType2_3.Checked, "口座情報登録日", "審査日"))
            SQL &= " AND K.[" & str日付 & "] >= ? AND K.[" & str日付 & "] < ?"
            cmd.Parameters.Append(cmd.CreateParameter("開始日", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, d開始日.Date))
            ' The upper bound is the day after the end date, used with <, so the whole last day
            ' counts whatever its time. For example, an end date of 3/31 gives < 4/1 00:00.
            cmd.Parameters.Append(cmd.CreateParameter("終了日", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 0, d終了日.Date.AddDays(1)))
        End If
        ' The CASE puts the representative first within each household. The other members follow
        ' by relationship code, birth date and ID.
        SQL &= " ORDER BY K.[支給番号],K.[世帯コード],K.[国籍区分],(CASE WHEN P.[個人番号] = K.[代表者番号] THEN 0 ELSE 1 END),P.[続柄コード],P.[生年月日],P.[個人番号]"
        cmd.CommandText = SQL

        Dim rs As ADODB.Recordset
        Try
            rs = cmd.Execute()
        Catch ex As Exception
            mstrエラー内容 = ex.Message
            ErrorMSG = "給付情報が取得できませんでした"
            Return False
        End Try

        ' Maps the index j of each 加算項目 column (0 for ０１) to the number stored. Columns ０１ to ０３
        ' all give "1". "8" is missing here because it comes only from column １０.
        Dim str加算番号() As String = {"1", "1", "1", "2", "3", "4", "5", "6", "7", "9", "10", "11", "12"}
        ' Emptying the array first means a query with no rows leaves it empty rather than holding
        ' old results.
        ReDim dKyuufuData(-1)
        ' i ends at the last filled index. It stays -1 exactly when no row was read, which the
        ' check after the loop relies on.
        i = -1
        With gobjDBRelate
            Do Until rs.EOF
                i += 1
                ReDim Preserve dKyuufuData(i)
                dKyuufuData(i).種別コード = .GetDBInteger(rs.Fields("種別コード").Value, 0)
                dKyuufuData(i).国籍区分 = .GetDBInteger(rs.Fields("国籍区分").Value, 0)
                dKyuufuData(i).世帯コード = .GetDBLong(rs.Fields("世帯コード").Value, 0)
                dKyuufuData(i).代表者番号 = .GetDBLong(rs.Fields("代表者番号").Value, 0)
                dKyuufuData(i).バーコード = .GetDBString(rs.Fields("バーコード").Value)
                dKyuufuData(i).支給番号 = .GetDBLong(rs.Fields("支給番号").Value, 0)
                dKyuufuData(i).状態フラグ = .GetDBInteger(rs.Fields("状態フラグ").Value, 0)
                dKyuufuData(i).世帯人数 = .GetDBInteger(rs.Fields("世帯人数").Value, 0)
                dKyuufuData(i).給付額計 = .GetDBInteger(rs.Fields("給付額計").Value, 0)
                dKyuufuData(i).受付日 = 和暦(rs.Fields("受付日").Value)
                dKyuufuData(i).審査日 = 和暦(rs.Fields("審査日").Value)
                ' 支給決定日を入れたときは、それを決定の日とする
                If fram支給決定日.Visible And txt支給決定日.Text.Trim <> "" Then dKyuufuData(i).審査日 = C日付.和暦変換(Ketteibi, "gy年M月d日")
                dKyuufuData(i).振込予定日 = 和暦(rs.Fields("振込み予定日").Value)
                dKyuufuData(i).振込み日 = 和暦(rs.Fields("振込み日").Value)
                dKyuufuData(i).個人番号 = .GetDBString(rs.Fields("個人番号").Value)
                dKyuufuData(i).氏名 = .GetDBString(rs.Fields("氏名").Value)
                dKyuufuData(i).氏名カナ = .GetDBString(rs.Fields("カナ氏名").Value)
                dKyuufuData(i).生年月日 = .GetDBString(rs.Fields("生年月日").Value)
                dKyuufuData(i).続柄コード = .GetDBString(rs.Fields("続柄コード").Value)
                dKyuufuData(i).続柄名 = .GetDBString(rs.Fields("続柄名").Value)
                dKyuufuData(i).本世帯コード = .GetDBString(rs.Fields("本世帯コード").Value)
                ' Column choice follows gSystemMode: mode 0 reads the 定額 columns, and any other
                ' mode reads the 子育て ones. Val turns an empty or non-numeric string into 0.
                dKyuufuData(i).給付額区分 = Val(.GetDBString(rs.Fields(If(gSystemMode = 0, "定額給付額区分", "子育て給付金フラグ")).Value))
                dKyuufuData(i).辞退フラグ = Val(.GetDBString(rs.Fields(If(gSystemMode = 0, "定額給付辞退フラグ", "子育て給付辞退フラグ")).Value))
                dKyuufuData(i).消除フラグ = Val(.GetDBString(rs.Fields("消除事由コード").Value))
                ' 加算対象番号は、値のある加算項目のうち最後のものの番号(申請書と同じ)
                dKyuufuData(i).加算対象番号 = ""
                ' Only mode 0 sets 加算対象番号; every other mode leaves it as an empty string.
                If gSystemMode = 0 Then
                    For j As Integer = 0 To 12
                        Dim str加算 As String = .GetDBString(rs.Fields("加算項目" & ChrW(&HFF10 + (j + 1) \ 10) & ChrW(&HFF10 + (j + 1) Mod 10)).Value)
                        ' Later columns overwrite earlier ones, so the last column with a positive
                        ' value wins. For example, values in ０２ and ０５ give "3". Column １０ gives
                        ' "8" only when its value is "1", and "9" otherwise.
                        If Val(str加算) > 0 Then dKyuufuData(i).加算対象番号 = If(j = 9 And str加算 = "1", "8", str加算番号(j))
                    Next
                End If
                ' 消除されて異動先のある人は市外
                dKyuufuData(i).市内外 = If(.GetDBString(rs.Fields("消除事由コード").Value) <> "" And .GetDBString(rs.Fields("異動先住所１").Value) <> "", 1, 0)
                ' Val strips the postal code to a number, which is then padded to seven digits.
                ' For example, "123456" becomes "0123456", while an empty code or 0 becomes "".
                dKyuufuData(i).郵便番号 = If(Val(.GetDBString(rs.Fields("郵便番号").Value)) = 0, "", Format(Val(.GetDBString(rs.Fields("郵便番号").Value)), "0000000"))
                dKyuufuData(i).住所コード = .GetDBString(rs.Fields("住所コード").Value)
                dKyuufuData(i).住所１ = .GetDBString(rs.Fields("住所１").Value)
                ' The municipality name is prefixed only when 市内外 is 0, so addresses outside the
                ' municipality print as stored.
                If chkCName.Checked And dKyuufuData(i).市内外 = 0 Then dKyuufuData(i).住所１ = dJititaiData.市区町村名 & dKyuufuData(i).住所１
                dKyuufuData(i).住所２ = .GetDBString(rs.Fields("住所２").Value)
                dKyuufuData(i).基準日住所１ = .GetDBString(rs.Fields("基準日住所１").Value)
                dKyuufuData(i).基準日住所２ = .GetDBString(rs.Fields("基準日住所２").Value)
                dKyuufuData(i).支給方法区分 = Val(.GetDBString(rs.Fields("支給方法区分").Value))
                ' Codes are zero-padded: bank 5 becomes "0005" and branch 12 becomes "012". A NULL
                ' from the left join gives "".
                dKyuufuData(i).金融機関コード = If(IsDBNull(rs.Fields("金融機関コード").Value), "", Format(rs.Fields("金融機関コード").Value, "0000"))
                dKyuufuData(i).支店コード = If(IsDBNull(rs.Fields("支店コード").Value), "", Format(rs.Fields("支店コード").Value, "000"))
                dKyuufuData(i).金融機関名 = .GetDBString(rs.Fields("銀行名").Value)
                dKyuufuData(i).支店名 = .GetDBString(rs.Fields("支店名").Value)
                ' 口座種類コードは 1:普通 2:当座 4:貯蓄 を、0 からの番号にする
                dKyuufuData(i).口座種類コード = Val(.GetDBString(rs.Fields("口座種類コード").Value)) - 1
                dKyuufuData(i).口座番号 = If(IsDBNull(rs.Fields("口座番号").Value), "", Format(rs.Fields("口座番号").Value, "0000000"))
                dKyuufuData(i).口座名義人カナ = .GetDBString(rs.Fields("口座名義人カナ").Value)
                rs.MoveNext()
            Loop
        End With
        rs.Close()

        If i = -1 Then
            ErrorMSG = "該当する給付情報が取得できませんでした"
            Return False
        End If
        Return True
    End Function

    ''' <summary>日付の列を和暦(gy年M月d日)の文字にする。NULL は空。</summary>
    Private Function 和暦(ByVal objValue As Object) As String
        ' DBNull and Nothing are checked first. Any other value goes through CDate, so a value
        ' that cannot convert to a date raises an error.
        If IsDBNull(objValue) OrElse objValue Is Nothing Then Return ""
        Return C日付.和暦変換(CDate(objValue), "gy年M月d日")
    End Function

    ''' <summary>
    ''' プリントデータを取得する
    ''' </summary>
    ''' <returns>取得結果(False:取得失敗、True:取得成功)</returns>
    Private Function GetPrintData2() As Boolean
        Dim ipPoint As Integer '現在のポインタを格納
        GetPrintData2 = False
        mstrエラー内容 = ""
        ipPoint = -1
        '##################################################################################################
        ' モジュールを複写
        '##################################################################################################
        ReDim dKyuufuData(UBound(pKyuufuData))
        ' The ReDim above gives this array the same upper bound as pKyuufuData, so indexes match
        ' one to one. An empty source gives an empty copy, and the loop never runs.
        For i As Integer = 0 To UBound(pKyuufuData)
            ' Fields are copied one at a time, so a field added to KYUUFU_DATA stays unset here
            ' unless a line is added for it.
            dKyuufuData(i).種別コード = pKyuufuData(i).種別コード
            dKyuufuData(i).国籍区分 = pKyuufuData(i).国籍区分
            dKyuufuData(i).世帯コード = pKyuufuData(i).世帯コード
            dKyuufuData(i).代表者番号 = pKyuufuData(i).代表者番号
            dKyuufuData(i).支給番号 = pKyuufuData(i).支給番号
            dKyuufuData(i).給付額計 = pKyuufuData(i).給付額計
            dKyuufuData(i).振込み日 = pKyuufuData(i).振込み日
            dKyuufuData(i).振込予定日 = pKyuufuData(i).振込予定日
            dKyuufuData(i).審査日 = pKyuufuData(i).審査日
            dKyuufuData(i).支給方法区分 = pKyuufuData(i).支給方法区分
            ' Only the bank and branch names are copied. 金融機関コード and 支店コード keep their default
            ' values in dKyuufuData.
            dKyuufuData(i).金融機関名 = pKyuufuData(i).金融機関名
            dKyuufuData(i).支店名 = pKyuufuData(i).支店名
            dKyuufuData(i).口座種類コード = pKyuufuData(i).口座種類コード
            dKyuufuData(i).口座番号 = pKyuufuData(i).口座番号
            dKyuufuData(i).口座名義人カナ = pKyuufuData(i).口座名義人カナ
            ' 氏名カナ, 個人番号, バーコード and 状態フラグ are not copied. The copy carries the kanji name only.
            dKyuufuData(i).氏名 = pKyuufuData(i).氏名
            dKyuufuData(i).生年月日 = pKyuufuData(i).生年月日
            dKyuufuData(i).続柄コード = pKyuufuData(i).続柄コード
            dKyuufuData(i).続柄名 = pKyuufuData(i).続柄名
            ' 住所コード, the 基準日 addresses and 市内外 are not copied. The copied address lines are used
            ' as they were stored in pKyuufuData.
            dKyuufuData(i).郵便番号 = pKyuufuData(i).郵便番号
            dKyuufuData(i).住所１ = pKyuufuData(i).住所１
            dKyuufuData(i).住所２ = pKyuufuData(i).住所２
            ' 加算対象番号 and 消除フラグ are not copied. Only the benefit class and the withdrawal flag
            ' carry over.
            dKyuufuData(i).給付額区分 = pKyuufuData(i).給付額区分
            dKyuufuData(i).辞退フラグ = pKyuufuData(i).辞退フラグ
        Next i

        ' Returns True whenever copying finishes. An error while copying propagates instead of
        ' returning False.
        Return True
    End Function

End Class
