' Builds the print records for the benefit notices from the loaded benefit rows, then writes them
' out as a notice CSV. MakePrintData copies each dKyuufuData row into dPrintData at the same
' index. Along the way it splits addresses and names into fixed-width print lines, formats the
' postal code, amount and dates, and builds a sort key that depends on the municipality; it also
' reads the form's option buttons and may reset check boxes. Both CSV functions read dPrintData,
' so they must run after MakePrintData, and they share one writer. データ抽出 wraps the shared database
' object's select and keeps its error text in mstrエラー内容 for the caller.
Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

    Private Function データ抽出(ByVal strSql As String, ByRef objRecordSet As ADODB.Recordset, Optional ByVal intCommandTimeout As Integer = 30) As Boolean
        データ抽出 = False
        ' Returns whatever RsSelect reports and passes the optional timeout (default 30) straight
        ' through; on failure the caller reads the reason from mstrエラー内容.
        With gobjDB
            データ抽出 = .RsSelect(strSql, objRecordSet, intCommandTimeout)
            If Not データ抽出 Then
                mstrエラー内容 = .エラー内容
            End If
        End With
    End Function

    Private Sub MakePrintData()
        '最終データ格納用
        ReDim dPrintData(UBound(dKyuufuData))

        'データ渡し
        For i As Long = 0 To UBound(dKyuufuData)
            dPrintData(i).代表者番号 = dKyuufuData(i).代表者番号
            dPrintData(i).バーコード = dKyuufuData(i).バーコード
            dPrintData(i).本世帯コード = dKyuufuData(i).本世帯コード
            dPrintData(i).世帯人数 = dKyuufuData(i).世帯人数
            dPrintData(i).市内外 = dKyuufuData(i).市内外
            ' Every row gets the same dispatch date, taken from d発送日 and passed to the converter
            ' with the pattern "gy年M月d日".
            dPrintData(i).発送日 = C日付.和暦変換(d発送日, "gy年M月d日")


            dPrintData(i).cb住所1 = dKyuufuData(i).住所１
            '住所は市内外で住所に印字をするか、判断する。
            If dKyuufuData(i).郵便番号.Trim <> "" Then
                ' The barcode is built from the raw, unhyphenated postal code plus address 1 and a
                ' full-width space followed by address 2; cb住所1 must be assigned first because it
                ' is passed in.
                dPrintData(i).カスタマーバーコード = CBar処理(dKyuufuData(i).郵便番号, dPrintData(i).cb住所1, "　" & dKyuufuData(i).住所２)

            Else
                ' A blank postal code forces 市内外 to 1 and leaves a single space as the barcode.
                dPrintData(i).市内外 = 1
                dPrintData(i).カスタマーバーコード = " "
            End If

            dPrintData(i).郵便番号 = dKyuufuData(i).郵便番号

            ' Address lines break at 24 characters for "syritec" and at 20 for everyone else, and
            ' the remainder goes to the next line with no limit; for example, a 30-character 住所１
            ' gives 24 characters in 住所1 and 6 in 住所2.
            If dJititaiData.市区町村名 = "syritec" Then
                If Len(dKyuufuData(i).住所１) > 24 Then
                    dPrintData(i).住所1 = dKyuufuData(i).住所１.Substring(0, 24)
                    dPrintData(i).住所2 = dKyuufuData(i).住所１.Substring(24)
                Else
                    dPrintData(i).住所1 = dKyuufuData(i).住所１
                End If
                If Len(dKyuufuData(i).住所２) > 24 Then
                    dPrintData(i).住所3 = dKyuufuData(i).住所２.Substring(0, 24)
                    dPrintData(i).住所4 = dKyuufuData(i).住所２.Substring(24)
                Else
                    dPrintData(i).住所3 = dKyuufuData(i).住所２
                End If
            Else
                If Len(dKyuufuData(i).住所１) > 20 Then
                    dPrintData(i).住所1 = dKyuufuData(i).住所１.Substring(0, 20)
                    dPrintData(i).住所2 = dKyuufuData(i).住所１.Substring(20)
                Else
                    dPrintData(i).住所1 = dKyuufuData(i).住所１
                End If
                If Len(dKyuufuData(i).住所２) > 20 Then
                    dPrintData(i).住所3 = dKyuufuData(i).住所２.Substring(0, 20)
                    dPrintData(i).住所4 = dKyuufuData(i).住所２.Substring(20)
                Else
                    dPrintData(i).住所3 = dKyuufuData(i).住所２
                End If
            End If

            ' Hyphenates only values of at least 7 characters, so "1234567" becomes "123-4567";
            ' shorter values stay as they are.
            If Len(dPrintData(i).郵便番号) >= 7 Then
                dPrintData(i).郵便番号 = dPrintData(i).郵便番号.Substring(0, 3) & "-" & dPrintData(i).郵便番号.Substring(3, 4)
            End If

            ' Names split into 20-character lines; a 45-character name gives 20, 20 and 5
            ' characters, and the unused lines are set to empty strings.
            If Len(dKyuufuData(i).氏名) > 40 Then
                dPrintData(i).送付氏名1 = dKyuufuData(i).氏名.Substring(0, 20)
                dPrintData(i).送付氏名2 = dKyuufuData(i).氏名.Substring(20, 20)
                dPrintData(i).送付氏名3 = dKyuufuData(i).氏名.Substring(40)
            ElseIf Len(dKyuufuData(i).氏名) > 20 Then
                dPrintData(i).送付氏名1 = dKyuufuData(i).氏名.Substring(0, 20)
                dPrintData(i).送付氏名2 = dKyuufuData(i).氏名.Substring(20)
                dPrintData(i).送付氏名3 = ""
            Else
                dPrintData(i).送付氏名1 = dKyuufuData(i).氏名
                dPrintData(i).送付氏名2 = ""
                dPrintData(i).送付氏名3 = ""
            End If

            ' The pattern always keeps one digit, so 12000 becomes "12,000円" and 0 becomes "0円",
            ' which is what the zero check at the end compares against.
            dPrintData(i).給付額計 = Format(dKyuufuData(i).給付額計, "#,###,##0") & "円"
            dPrintData(i).口座名義人 = dKyuufuData(i).口座名義人カナ

            ' Bank and branch names are filled only for these two options; otherwise they keep
            ' whatever the record already holds.
            If optType1.Checked Or optType4.Checked Then
                dPrintData(i).銀行名 = dKyuufuData(i).金融機関名
                dPrintData(i).支店名 = dKyuufuData(i).支店名
                dPrintData(i).金融機関名 = dKyuufuData(i).金融機関名 & "　" & dKyuufuData(i).支店名

                ' For institution code "9900", a blank bank name or a blank combined name falls
                ' back to "ゆうちょ銀行".
                If dKyuufuData(i).金融機関コード = "9900" Then
                    If dPrintData(i).銀行名.Trim = "" Then dPrintData(i).銀行名 = "ゆうちょ銀行"
                    If dPrintData(i).金融機関名.Trim = "" Then dPrintData(i).金融機関名 = "ゆうちょ銀行"

                End If

            End If

            dPrintData(i).口座番号 = dKyuufuData(i).口座番号
            ' Only account-type codes 0 and 1 are mapped; any other code leaves 口座種目 and 口座種別コード
            ' unset.
            If dKyuufuData(i).口座種類コード = 0 Then
                dPrintData(i).口座種目 = "普通"
                dPrintData(i).口座種別コード = "1"
            ElseIf dKyuufuData(i).口座種類コード = 1 Then
                dPrintData(i).口座種目 = "当座"
                dPrintData(i).口座種別コード = "2"
            End If

            ' Payment method 2 forces 口座種別コード to "1", whatever the account type is.
            If dKyuufuData(i).支給方法区分 = 2 Then
                dPrintData(i).口座種別コード = "1"
            End If

            dPrintData(i).審査日 = dKyuufuData(i).審査日

            '2016.07.13
            If optType1_1.Checked = True Then
                ' With optType1_1 checked, the transfer date on screen (Furikomibi) overrides each
                ' row's own date while its frame is visible; with any other option the review date
                ' is used instead.
                If fram振込予定日.Visible = True Then
                    dPrintData(i).振込予定日 = C日付.和暦変換(Furikomibi, "gy年M月d日")
                Else
                    dPrintData(i).振込予定日 = dKyuufuData(i).振込予定日
                End If
            Else
                dPrintData(i).振込予定日 = dKyuufuData(i).審査日
            End If

            ' A full-width space is the placeholder; only "syritec" prints the reception date
            ' here.
            dPrintData(i).振込み日 = "　"
            If dJititaiData.市区町村名 = "syritec" Then
                dPrintData(i).振込み日 = dKyuufuData(i).受付日
            End If

            dPrintData(i).給付区分 = dKyuufuData(i).支給方法区分

            dPrintData(i).金融機関コード = dKyuufuData(i).金融機関コード
            dPrintData(i).支店コード = dKyuufuData(i).支店コード
            dPrintData(i).CSV住所１ = dKyuufuData(i).住所１
            dPrintData(i).CSV住所２ = dKyuufuData(i).住所２
            dPrintData(i).CSV送付氏名 = dKyuufuData(i).氏名
            dPrintData(i).住所コード = dKyuufuData(i).住所コード

            If dJititaiData.市区町村名 = "braralia" Or dJititaiData.市区町村名 = "ixvezo" Then
                dPrintData(i).基準日住所１ = dKyuufuData(i).基準日住所１
                dPrintData(i).基準日住所２ = dKyuufuData(i).基準日住所２
            End If

            ' The sort key is a leading group digit followed by the trimmed address code. Group
            ' 0/1 is for codes starting "12212", 2/5 for other "12" codes, 4/7 for "48" codes and
            ' 3/6 for the rest, and 給付区分 "3" takes the second digit of each pair. For example,
            ' "122121234" with 給付区分 "3" becomes "1122121234".
            If dJititaiData.市区町村名 = "braralia" Then
                If Not String.IsNullOrEmpty(dPrintData(i).住所コード.Trim) Then
                    Select Case dPrintData(i).住所コード.Trim.Substring(0, 5)
                        Case "12212"
                            If dPrintData(i).給付区分 = "3" Then
                                dPrintData(i).ソート = "1" & dPrintData(i).住所コード.Trim
                            Else
                                dPrintData(i).ソート = "0" & dPrintData(i).住所コード.Trim
                            End If

                        Case Else
                            Select Case dPrintData(i).住所コード.Trim.Substring(0, 2)
                                Case "12"
                                    If dPrintData(i).給付区分 = "3" Then
                                        dPrintData(i).ソート = "5" & dPrintData(i).住所コード.Trim
                                    Else
                                        dPrintData(i).ソート = "2" & dPrintData(i).住所コード.Trim
                                    End If
                                Case "48"
                                    If dPrintData(i).給付区分 = "3" Then
                                        dPrintData(i).ソート = "7" & dPrintData(i).住所コード.Trim
                                    Else
                                        dPrintData(i).ソート = "4" & dPrintData(i).住所コード.Trim
                                    End If
                                Case Else
                                    If dPrintData(i).給付区分 = "3" Then
                                        dPrintData(i).ソート = "6" & dPrintData(i).住所コード.Trim
                                    Else
                                        dPrintData(i).ソート = "3" & dPrintData(i).住所コード.Trim
                                    End If
                            End Select
                    End Select
                Else
                    ' A blank address code gets an all-9 key in group 7 or 4, so these rows sort
                    ' among the last of that group.
                    If dPrintData(i).給付区分 = "3" Then
                        dPrintData(i).ソート = "799999999999"
                    Else
                        dPrintData(i).ソート = "499999999999"
                    End If
                End If

                If dPrintData(i).金融機関コード = "9900" Then
                    If dKyuufuData(i).支店コード.Trim.Length < 3 Then
                        ' For "9900" accounts, a branch code shorter than 3 characters is
                        ' zero-padded and widened, so "5" becomes "００５".
                        dPrintData(i).支店名 = StrConv(Val(dKyuufuData(i).支店コード).ToString("000"), VbStrConv.Wide)
                    Else
                        dPrintData(i).支店名 = StrConv(dKyuufuData(i).支店コード, VbStrConv.Wide)
                    End If
                End If
            Else
                ' Every other municipality sorts by postal code, which is already hyphenated at
                ' this point.
                dPrintData(i).ソート = dPrintData(i).郵便番号
            End If

            ' The counter shows the zero-based index; DoEvents lets the label repaint and keeps
            ' the form responsive during long loops.
            job_msg.Text = "出力データ格納中(" & i & "件)..."
            Application.DoEvents()

        Next

        ' When pバーコード is set and the first record's amount is zero, only chk1_5 is left checked.
        If pバーコード <> "" Then
            If dPrintData(0).給付額計 = "0円" Or dPrintData(0).給付額計 = "0" Then
                chk1_1.Checked = False
                chk1_2.Checked = False
                chk1_3.Checked = False
                chk1_4.Checked = False
                chk1_5.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' 支給通知書用のCSVファイルを作る。1世帯1行で、世帯の項目(バーコード・送付先・給付額・日付・口座)の後に、明細なら対象者ごとの氏名・続柄・給付額を続ける。
    ''' </summary>
    Private Function MakeCSVFile() As Boolean
        ' False selects one line per household, with the person details appended to that line.
        Return 支給通知書CSV作成(False)
    End Function

    ''' <summary>一括で通知書を作る自治体(船橋市)用。1人1行で、世帯の項目と世帯人数の後に、その人の氏名・続柄・給付額を書く。</summary>
    Private Function MakeCSVFileFUNA() As Boolean
        Return 支給通知書CSV作成(True)
    End Function

    ''' <summary>
    ''' dPrintData を &lt;app&gt;\臨時福祉給付金支給通知書.CSV(子育ては 子育て給付金支給通知書.CSV)に書く。
    ''' 佐倉市はカンマ区切りの UTF-16(BOM無し)、他はタブ区切りの UTF-8。
    ''' </summary>
    Private Function 支給通知書CSV作成(ByVal bln1人1行 As Boolean) As Boolean
        ' The file goes to the application folder and is overwritten each run; gSystemMode 0 picks
        ' the temporary-benefit name.
        Dim strFile As String = IO.Path.Combine(My.Application.Info.DirectoryPath, If(gSystemMode = 0, "臨時福祉給付金支給通知書.CSV", "子育て給付金支給通知書.CSV"))
        Dim bln佐倉 As Boolean = (dJititaiData.市区町村名 = "佐倉市")
        Dim strD As String = If(bln佐倉, ",", vbTab)
        Dim sb As New System.Text.StringBuilder
        Try
            ' All text is built in memory and written in a single call at the end, so an error
            ' inside the loop leaves any earlier file untouched.
            For i As Integer = 0 To UBound(dPrintData)
                With dPrintData(i)
                    Dim str世帯 As String = String.Join(strD, { .バーコード, .郵便番号, .CSV住所１, .CSV住所２, .CSV送付氏名, .給付額計, .発送日, .審査日,
                                                               .振込予定日, .銀行名, .支店名, .口座種目, .口座番号, .口座名義人})
                    ' Only the one-person-per-line layout carries the household size column.
                    If bln1人1行 Then str世帯 &= strD & .世帯人数
                    ' A record without a name array produces one line of household fields only.
                    If .氏名 Is Nothing Then
                        sb.Append(str世帯).Append(vbCrLf)
                    ElseIf bln1人1行 Then
                        ' Each non-blank name repeats the household fields on its own line, so
                        ' names A, blank, B give two lines.
                        For j As Integer = 0 To .氏名.GetUpperBound(0)
                            If .氏名(j).Trim <> "" Then sb.Append(str世帯 & strD & .氏名(j) & strD & .続柄名(j) & strD & .給付額(j)).Append(vbCrLf)
                        Next
                    Else
                        sb.Append(str世帯)
                        ' Blank names are skipped, so the number of name/relation/amount triples
                        ' on a line can vary.
                        For j As Integer = 0 To .氏名.GetUpperBound(0)
                            If .氏名(j).Trim <> "" Then sb.Append(strD & .氏名(j) & strD & .続柄名(j) & strD & .給付額(j))
                        Next
                        sb.Append(vbCrLf)
                    End If
                End With
            Next
            IO.File.WriteAllText(strFile, sb.ToString, If(bln佐倉, New System.Text.UnicodeEncoding(False, False), New System.Text.UTF8Encoding(False)))
            Return True
        Catch ex As Exception
            ' On any failure the message is shown and False is returned, and no file is written.
            ShowErrorMessageException(ex.Message, String.Empty, "CSV出力", MessageBoxIcon.Hand)
            Return False
        End Try
    End Function

End Class
