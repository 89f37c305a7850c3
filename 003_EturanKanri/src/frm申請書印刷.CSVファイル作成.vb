Imports System.Math
Imports EturanKanri.mdlメイン
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.WorkBook
Imports System.IO
Imports System.Text

Partial Public Class frm申請書印刷
    Inherits frm受付系画面ベース

#Region "CSVファイル作成"

    ''' <summary>
    ''' Builds the application-data CSV from dPrintData, one line per page of each household, with
    ''' the column layout chosen by municipality. Returns True when every chunk was written, and
    ''' False after showing an error message.
    ''' </summary>
    Private Function MakeCSVFile() As Boolean

        ' Returned at the end. It becomes True only after the final write inside the Try, and the
        ' Catch sets it to False.
        Dim bRtn As Boolean
        ' Receives the parsed date from C日付.TryParse for member item 13 and for column 19.
        Dim dt As Date
        ' I, K, JJ, J and iCNT2 are declared at method scope so the Catch can report where a
        ' failure happened.
        Dim I As Integer
        Dim JJ As Integer
        Dim J As Long
        ' K counts the lines (pages) within one household. Page 0 writes the first member slots,
        ' and later pages continue from i本世帯.
        Dim K As Integer
        ' iPsn keeps its value after each member loop ends, and that value tells i本世帯 where the
        ' next page starts.
        Dim iPsn As Integer

        ' Holds the output path. It stays empty when gSystemMode is neither 0 nor 1 and the
        ' municipality is not 佐倉市.
        Dim Musen As String = ""

        ' These switches start with the values used by layouts that no municipality branch
        ' changes. The 富士宮市 and 佐倉市 branches flip some of them, and the column cases read them on
        ' every line.
        Dim bKokuseki As Boolean = True
        Dim bNenrei As Boolean = False
        Dim bJyusyo As Boolean = False
        Dim bHalfWidth As Boolean = False
        Dim bTaisyo As Boolean = False
        Dim bYuubin As Boolean = False

        ' Each entry is matched against the Case labels of the column Select. An entry with no
        ' matching Case writes nothing, not even a delimiter.
        Dim byDataList() As Integer

        Dim byPos() As Integer
        ' Filled just below for every municipality, unlike byCount.
        Dim byRow(1) As String
        ' Caps names and kana. 100 applies to every layout except 富士宮市, which lowers it to 25.
        Dim iPsonMax As Integer = 100
        ' Stays three Nothing entries unless the 佐倉市 branch fills it.
        Dim byCount(2) As String
        ' Number of member slots per line and also the divisor for the page count. It stays 0
        ' outside the two municipality branches.
        Dim iPageMax As Integer
        ' Line serial for code 4. It starts at 0 on each call and is raised once per written line,
        ' not once per household. Example: a first household with two lines gets 00001 and 00002,
        ' and the next household starts at 00003.
        Dim iStPos As Integer
        Dim iPageCnt As Integer
        ' Member slot where the next continuation page begins. It is set at the end of each code
        ' 13 block.
        Dim i本世帯 As Integer

        ' Name passed to System.Text.Encoding.GetEncoding for the non-佐倉市 writes. 佐倉市 sets it to
        ' utf-16, though its writes build their own UnicodeEncoding.
        Dim Encoding As String = "utf-8"
        ' First member slot read on page 0. Only 佐倉市 in mode 1 raises it to 1.
        Dim iStP As Integer = 0
        Dim sData As String
        ' iCNT2 indexes byPos inside the member block and is reported by the Catch.
        Dim iCNT, iCNT2, iSeqCnt As Integer
        ' One buffer collects the lines of many households and is emptied after each flush to the
        ' file.
        Dim stStrBuffa As System.Text.StringBuilder
        ' Used only to create or truncate the output file.
        Dim F As FileStream

        ' Only modes 0 and 1 set a file name.
        If gSystemMode = 0 Then
            ' Both default names sit in the application directory, so the file is written next to
            ' the executable.
            Musen = My.Application.Info.DirectoryPath & "\臨時福祉給付金申請書.CSV"
        ElseIf gSystemMode = 1 Then
            Musen = My.Application.Info.DirectoryPath & "\子育て給付金申請書.CSV"
        End If

        If File.Exists(Musen) Then
            ' Only the default name for the current mode is removed here; the 佐倉市 branch replaces
            ' Musen afterwards.
            Kill(Musen)
        End If

        ' Starting value only. Each column sets Delimiter again inside the loop.
        Dim Delimiter As String = vbTab

        byRow(0) = "1"
        byRow(1) = "2"

        ' Empty arrays make the column loops run zero times for municipalities without a layout.
        ReDim byDataList(-1)
        ReDim byPos(-1)

        ' The 富士宮市 line has barcode, postal code, four address fields, current postal code, four
        ' base-date address fields and five representative fields, 16 fields in all. Next come 5
        ' member slots of 8 fields each (the name takes two), then the numeric total, giving 57
        ' tab-separated fields. The member block starts at field 17, so slot 1 begins at field 25.
        If dJititaiData.市区町村名 = "富士宮市" Then
            iPageMax = 5
            bKokuseki = False
            bJyusyo = True
            bTaisyo = True
            bHalfWidth = True
            ' Names are split at 25 characters into two fields wherever bTaisyo applies.
            iPsonMax = 25
            ' byDataList lists column codes in output order, matching the Case labels below. byPos
            ' lists the items written for each member slot under code 13.
            ReDim byDataList(7)
            byDataList(0) = 5
            byDataList(1) = 7
            byDataList(2) = 8
            byDataList(3) = 9
            byDataList(4) = 10
            byDataList(5) = 23
            byDataList(6) = 13
            byDataList(7) = 21
            ReDim byPos(6)
            byPos(0) = 1
            byPos(1) = 2
            byPos(2) = 3
            byPos(3) = 5
            byPos(4) = 7
            byPos(5) = 8
            byPos(6) = 9
        ElseIf dJititaiData.市区町村名 = "佐倉市" Then
            ' 佐倉市 turns on hyphen removal and the 生年月日値 and yyyyMMdd date forms, and writes UTF-16
            ' with commas between fields.
            bYuubin = True
            bNenrei = True
            Encoding = "utf-16"

            ' Both 佐倉市 modes list 20 top-level codes. Since bJyusyo and bTaisyo stay False, every
            ' code except 13 writes exactly one field.
            ReDim byDataList(19)

            ' In mode 0 the file name follows chk2_1, the same checkbox that sets columns 2 and
            ' 20.
            If gSystemMode = 0 Then
                If chk2_1.Checked Then
                    Musen = My.Application.Info.DirectoryPath & "\SKR_RK10_01.CSV"
                Else
                    Musen = My.Application.Info.DirectoryPath & "\SKR_RK10_02.CSV"
                End If

                ' The mode 0 line has 19 single fields, with code 99 as an empty field twice and
                ' the address (code 8) written twice. Then come 12 member slots of 8 items, giving
                ' 19 + 96 = 115 fields. The member block starts at field 20, so slot 1 begins at
                ' field 28.
                iPageMax = 12
                byDataList(0) = 1
                byDataList(1) = 2
                byDataList(2) = 3
                byDataList(3) = 4
                byDataList(4) = 5
                byDataList(5) = 6
                byDataList(6) = 22
                byDataList(7) = 18
                byDataList(8) = 7
                byDataList(9) = 99
                byDataList(10) = 8
                byDataList(11) = 11
                byDataList(12) = 99
                byDataList(13) = 19
                byDataList(14) = 17
                byDataList(15) = 20
                byDataList(16) = 16
                byDataList(17) = 8
                byDataList(18) = 10
                byDataList(19) = 13
                ' For each member the items are: personal number, serial, nationality flag, name,
                ' relationship, birth date, the 被扶養者フラグ-based flag and the birth-date target flag.
                ReDim byPos(7)
                byPos(0) = 12
                byPos(1) = 15
                byPos(2) = 14
                byPos(3) = 1
                byPos(4) = 4
                byPos(5) = 5
                byPos(6) = 11
                byPos(7) = 13
            ElseIf gSystemMode = 1 Then
                If chk2_1.Checked Then
                    Musen = My.Application.Info.DirectoryPath & "\SKR_KK10_01.CSV"
                Else
                    Musen = My.Application.Info.DirectoryPath & "\SKR_KK10_02.CSV"
                End If
                ' iStP = 1 makes the member block start at index 1 for this mode; the serial in
                ' item 15 still begins at 01.
                iStP = 1
                ' The mode 1 line has 19 single fields, with codes 8 and 11 each written twice and
                ' no 未申告 column. Then come 6 member slots of 6 items, giving 19 + 36 = 55 fields
                ' on the first line. Slot 1, the first one read, begins at field 20, and slot 2 at
                ' field 26.
                iPageMax = 6
                byDataList(0) = 1
                byDataList(1) = 2
                byDataList(2) = 3
                byDataList(3) = 4
                byDataList(4) = 5
                byDataList(5) = 6
                byDataList(6) = 22
                byDataList(7) = 18
                byDataList(8) = 7
                byDataList(9) = 99
                byDataList(10) = 8
                byDataList(11) = 11
                byDataList(12) = 99
                byDataList(13) = 19
                byDataList(14) = 20
                byDataList(15) = 11
                byDataList(16) = 16
                byDataList(17) = 8
                byDataList(18) = 10
                byDataList(19) = 13
                ' Mode 1 drops the UG and target-flag items, leaving six items per member.
                ReDim byPos(5)
                byPos(0) = 12
                byPos(1) = 15
                byPos(2) = 14
                byPos(3) = 1
                byPos(4) = 4
                byPos(5) = 5
            End If

            ' Member item 14 and column 20 read index 0 or index 2.
            byCount(0) = "1"
            byCount(1) = "2"
            byCount(2) = "3"

        End If

        'ファイル作成
        F = File.Create(Musen)
        ' File.Create truncates an existing file. This matters for the 佐倉市 names, which are
        ' assigned after the Kill above and so are not deleted by it. Closing at once leaves an
        ' empty file that every later WriteAllText call appends to.
        F.Close()

        ' Carries the text of one chunk from the builder to WriteAllText.
        sData = ""
        ' 30000 is only the initial capacity; the builder grows as needed and is cleared after
        ' each flush.
        stStrBuffa = New System.Text.StringBuilder(30000)
        ' The bar restarts at 0 and then advances once per household below, up to its Maximum.
        job_bar.Value = 0
        job_msg.Text = "出力データ作成中..."
        ' DoEvents lets the message and bar repaint before the long loop holds the UI thread.
        Application.DoEvents()
        ' dシーケンス情報 is rebuilt from empty, with one entry per household numbered on from Max送付No.
        ' Example: Max送付No 500 gives 501, 502 and so on.
        ReDim dシーケンス情報(-1)

        Try
            ' Everything from here to the last write runs inside the Try. A failure stops the run,
            ' and any chunks already appended to the file stay in it.
            iCNT = dPrintData.GetUpperBound(0)
            iSeqCnt = dシーケンス情報.GetUpperBound(0)
            ' With an empty dPrintData the loop body never runs, so the file gets only what the
            ' final write adds.
            For J = 0 To dPrintData.GetUpperBound(0)
                ' dシーケンス情報 starts empty and grows by one per household, so its last index always
                ' equals J. For example, after households 0 to 2 it holds entries at indexes 0, 1
                ' and 2.
                ReDim Preserve dシーケンス情報(dシーケンス情報.GetUpperBound(0) + 1)
                dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = Max送付No + (J + 1)
                dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(J).世帯コード

                ' JJ is the number of lines written for this household. It is 給付対象数 minus
                ' DaihyoCnt, integer-divided by iPageMax, plus one when the remainder against
                ' PMaxCnt is non-zero. Example: 25 - 1 = 24 with iPageMax 12 gives 2 before the
                ' remainder test. When JJ is 0 or less, the household gets no line but still has a
                ' sequence entry. iPageMax is set only in the two municipality branches; at 0 this
                ' division raises DivideByZeroException, which the Catch reports.
                JJ = (dPrintData(J).給付対象数 - DaihyoCnt) \ iPageMax
                ' The remainder test uses PMaxCnt, not iPageMax. Example with 給付対象数 26 and
                ' DaihyoCnt 1: 25 \ 12 is 2, and if PMaxCnt were 12, 25 Mod 12 is 1, so JJ becomes
                ' 3.
                If (dPrintData(J).給付対象数 - DaihyoCnt) Mod PMaxCnt > 0 Then
                    JJ = JJ + 1
                End If
                iPageCnt = 0

                ' Holds each field's text before it is appended. It is declared per household and
                ' overwritten for every field.
                Dim strData = ""
                ' Each pass of K writes exactly one line, so a household fills JJ consecutive
                ' lines. Only K = 0 reads member slots from iStP; every later page reads from
                ' i本世帯.
                For K = 0 To JJ - 1

                    For I = 0 To byDataList.GetUpperBound(0)

                        ' The first column of each line gets no delimiter. 佐倉市 uses commas, and
                        ' every other layout uses tabs.
                        If I = 0 Then
                            Delimiter = ""
                        Else
                            Delimiter = vbTab
                            If dJititaiData.市区町村名 = "佐倉市" Then
                                Delimiter = ","
                            End If
                        End If


                        ' Each Case appends its own delimiter before its value, so a line has one
                        ' delimiter fewer than the fields it writes.
                        Select Case byDataList(I)
                            Case 1
                                '登録区分
                                stStrBuffa.Append(Delimiter)
                                ' Mode 0 writes 1, and any other mode writes 2.
                                strData = IIf(gSystemMode = 0, "1", "2")
                                stStrBuffa.Append(strData)
                            Case 2
                                '請求区分
                                stStrBuffa.Append(Delimiter)
                                ' A checked chk2_1 gives 1, otherwise 9.
                                strData = IIf(chk2_1.Checked, "1", "9")
                                stStrBuffa.Append(strData)
                            Case 3
                                '住所区分
                                stStrBuffa.Append(Delimiter)
                                ' 市内外 0 gives "1"; any other value gives "9".
                                strData = IIf(dPrintData(J).市内外 = 0, "1", "9")
                                stStrBuffa.Append(strData)
                            Case 4
                                '世帯通番
                                iStPos += 1
                                stStrBuffa.Append(Delimiter)
                                ' Five-digit zero padding. A value past 99999 simply prints more
                                ' digits.
                                strData = iStPos.ToString("00000")
                                stStrBuffa.Append(strData)
                            Case 5
                                'バーコード
                                stStrBuffa.Append(Delimiter)
                                ' The barcode is written as stored and repeated on every page of
                                ' the household.
                                strData = dPrintData(J).バーコード
                                stStrBuffa.Append(strData)
                            Case 6
                                'ページ数
                                stStrBuffa.Append(Delimiter)
                                ' JJ, the number of lines for this household, is repeated on every
                                ' line.
                                strData = JJ
                                stStrBuffa.Append(strData)
                            Case 7
                                '郵便番号
                                stStrBuffa.Append(Delimiter)
                                ' Trim removes padding before the hyphen rule. Outside 佐倉市 the
                                ' hyphen is kept.
                                strData = dPrintData(J).郵便番号.Trim

                                ' 佐倉市 drops hyphens, e.g. "123-4567" becomes "1234567".
                                If bYuubin And strData.Trim <> "" Then
                                    ' Replace removes every hyphen, not only the first. A blank
                                    ' value is left alone by the test above.
                                    strData = strData.Replace("-", "")
                                End If

                                ' bHalfWidth is set only for 富士宮市. There, household-level fields
                                ' are blanked on continuation pages (K > 0), so only the first
                                ' line carries them.
                                If bHalfWidth And K > 0 Then
                                    strData = ""
                                End If
                                stStrBuffa.Append(strData)
                            Case 8
                                '住所
                                If bJyusyo = True Then
                                    stStrBuffa.Append(Delimiter)
                                    ' Each part is written untrimmed. On a 富士宮市 continuation page
                                    ' all four fields are still present, but empty.
                                    strData = dPrintData(J).住所1
                                    If bHalfWidth And K > 0 Then
                                        strData = ""
                                    End If
                                    stStrBuffa.Append(strData)
                                    stStrBuffa.Append(Delimiter)
                                    strData = dPrintData(J).住所2
                                    If bHalfWidth And K > 0 Then
                                        strData = ""
                                    End If
                                    stStrBuffa.Append(strData)
                                    stStrBuffa.Append(Delimiter)
                                    strData = dPrintData(J).住所3
                                    If bHalfWidth And K > 0 Then
                                        strData = ""
                                    End If
                                    stStrBuffa.Append(strData)
                                    stStrBuffa.Append(Delimiter)
                                    strData = dPrintData(J).住所4
                                    If bHalfWidth And K > 0 Then
                                        strData = ""
                                    End If
                                    stStrBuffa.Append(strData)
                                Else
                                    stStrBuffa.Append(Delimiter)
                                    ' One combined column joined by a full-width space; it is not
                                    ' blanked on continuation pages.
                                    strData = dPrintData(J).CSV住所１ & "　" & dPrintData(J).CSV住所２
                                    stStrBuffa.Append(strData)
                                End If

                            Case 9
                                '現住所郵便番号
                                stStrBuffa.Append(Delimiter)
                                ' Same rules as the postal code in column 7: trimmed, hyphens
                                ' removed for 佐倉市, and blanked on 富士宮市 continuation pages.
                                strData = dPrintData(J).現住所郵便番号.Trim

                                If bYuubin And strData.Trim <> "" Then
                                    strData = strData.Replace("-", "")
                                End If

                                If bHalfWidth And K > 0 Then
                                    strData = ""
                                End If
                                stStrBuffa.Append(strData)

                            Case 10
                                '基準日住所
                                If bJyusyo Then
                                    ' With bJyusyo the base-date address always fills four
                                    ' columns, cut in 20-character pieces. Over 40 characters, 住所１
                                    ' gives characters 0-19, 20-39 and 40-59 (or the rest), and
                                    ' 住所２ gives only its first 20, so text past those limits is
                                    ' not written. Example: a 45-character 住所１ gives 20, 20 and 5.
                                    If Len(dPrintData(J).基準日住所１) > 40 Then
                                        stStrBuffa.Append(Delimiter)
                                        ' Example: a 50-character 住所１ gives characters 0-19, 20-39
                                        ' and 40-49 in three fields, and 住所２ fills the fourth.
                                        strData = dPrintData(J).基準日住所１.Substring(0, 20)
                                        If bHalfWidth And K > 0 Then
                                            strData = ""
                                        End If
                                        stStrBuffa.Append(strData)
                                        stStrBuffa.Append(Delimiter)
                                        strData = dPrintData(J).基準日住所１.Substring(20, 20)
                                        If bHalfWidth And K > 0 Then
                                            strData = ""
                                        End If
                                        stStrBuffa.Append(strData)
                                        stStrBuffa.Append(Delimiter)
                                        ' From 41 to 60 characters the third piece is the rest of
                                        ' the text, because Substring(40, 20) would run past the
                                        ' end.
                                        If Len(dPrintData(J).基準日住所１) > 60 Then
                                            strData = dPrintData(J).基準日住所１.Substring(40, 20)
                                        Else
                                            strData = dPrintData(J).基準日住所１.Substring(40)
                                        End If
                                        If bHalfWidth And K > 0 Then
                                            strData = ""
                                        End If
                                        stStrBuffa.Append(strData)
                                        stStrBuffa.Append(Delimiter)
                                        ' 住所２ is trimmed only when it fits in 20 characters.
                                        ' Longer text is cut without trimming.
                                        If Len(dPrintData(J).基準日住所２) <= 20 Then
                                            strData = dPrintData(J).基準日住所２.Trim
                                        Else
                                            strData = dPrintData(J).基準日住所２.Substring(0, 20)
                                        End If

                                        If bHalfWidth And K > 0 Then
                                            strData = ""
                                        End If
                                        stStrBuffa.Append(strData)
                                    Else


                                        ' Up to 40 characters, 住所１ and 住所２ each take two columns.
                                        ' These are the first 20 characters and the rest, or the
                                        ' trimmed whole text and an empty column. Example: a
                                        ' 27-character 住所２ gives 20 and 7.
                                        If Len(dPrintData(J).基準日住所１) > 20 Then
                                            stStrBuffa.Append(Delimiter)
                                            ' Example: a 33-character 住所１ gives 20 characters and
                                            ' then the remaining 13, untrimmed.
                                            strData = dPrintData(J).基準日住所１.Substring(0, 20)
                                            If bHalfWidth And K > 0 Then
                                                strData = ""
                                            End If
                                            stStrBuffa.Append(strData)
                                            stStrBuffa.Append(Delimiter)
                                            strData = dPrintData(J).基準日住所１.Substring(20)
                                            If bHalfWidth And K > 0 Then
                                                strData = ""
                                            End If
                                            stStrBuffa.Append(strData)
                                        Else
                                            stStrBuffa.Append(Delimiter)
                                            strData = dPrintData(J).基準日住所１.Trim
                                            If bHalfWidth And K > 0 Then
                                                strData = ""
                                            End If
                                            stStrBuffa.Append(strData)
                                            stStrBuffa.Append(Delimiter)
                                            strData = ""
                                            stStrBuffa.Append(strData)
                                        End If

                                        ' Each half writes exactly two fields whatever its length.
                                        ' The column therefore always spans four fields, and the
                                        ' fields after it stay aligned.
                                        If Len(dPrintData(J).基準日住所２) > 20 Then
                                            stStrBuffa.Append(Delimiter)
                                            strData = dPrintData(J).基準日住所２.Substring(0, 20)
                                            If bHalfWidth And K > 0 Then
                                                strData = ""
                                            End If
                                            stStrBuffa.Append(strData)
                                            stStrBuffa.Append(Delimiter)
                                            strData = dPrintData(J).基準日住所２.Substring(20)
                                            If bHalfWidth And K > 0 Then
                                                strData = ""
                                            End If
                                            stStrBuffa.Append(strData)
                                        Else
                                            stStrBuffa.Append(Delimiter)
                                            strData = dPrintData(J).基準日住所２.Trim
                                            If bHalfWidth And K > 0 Then
                                                strData = ""
                                            End If
                                            stStrBuffa.Append(strData)
                                            stStrBuffa.Append(Delimiter)
                                            strData = ""
                                            stStrBuffa.Append(strData)
                                        End If

                                    End If
                                Else
                                    stStrBuffa.Append(Delimiter)
                                    ' Without bJyusyo both lines go into one column, joined by a
                                    ' full-width space, on every page.
                                    strData = dPrintData(J).基準日住所１ & "　" & dPrintData(J).基準日住所２
                                    stStrBuffa.Append(strData)
                                End If
                            Case 11
                                '送付先氏名
                                If bTaisyo Then
                                    stStrBuffa.Append(Delimiter)
                                    ' With bTaisyo the name always takes two columns: the first
                                    ' iPsonMax characters and the remainder, or the whole name and
                                    ' an empty column. iPsonMax is 25 in 富士宮市 and 100 otherwise.
                                    ' Example: a 30-character name at 25 gives 25 and 5.
                                    If Len(dPrintData(J).CSV送付氏名) > iPsonMax Then
                                        ' Substring(iPsonMax) takes everything after the cut, so
                                        ' the second field has no length limit.
                                        strData = dPrintData(J).CSV送付氏名.Substring(0, iPsonMax)
                                        stStrBuffa.Append(strData)
                                        stStrBuffa.Append(Delimiter)
                                        strData = dPrintData(J).CSV送付氏名.Substring(iPsonMax)
                                    Else
                                        strData = dPrintData(J).CSV送付氏名
                                        stStrBuffa.Append(strData)
                                        stStrBuffa.Append(Delimiter)
                                        strData = ""
                                    End If
                                    stStrBuffa.Append(strData)
                                Else
                                    stStrBuffa.Append(Delimiter)
                                    ' Without bTaisyo the name is a single column, cut to iPsonMax
                                    ' characters.
                                    If Len(dPrintData(J).CSV送付氏名) > iPsonMax Then
                                        strData = dPrintData(J).CSV送付氏名.Substring(0, iPsonMax)
                                    Else
                                        ' Characters past iPsonMax are dropped, not moved to
                                        ' another field.
                                        strData = dPrintData(J).CSV送付氏名
                                    End If
                                    stStrBuffa.Append(strData)
                                End If
                            Case 12
                                '住所コード
                                stStrBuffa.Append(Delimiter)
                                strData = dPrintData(J).住所コード
                                stStrBuffa.Append(strData)
                            Case 13


                                If K = 0 Then
                                    ' The first page reads member slots iStP through iPageMax +
                                    ' iStP - 1 with no bound check. 氏名 and the other per-member
                                    ' arrays must therefore hold at least iPageMax + iStP entries.
                                    ' With iStP = 1, index 0 is left out of the member block.
                                    For iPsn = iStP To iPageMax + iStP - 1
                                        ' For each slot, every byPos item is written in byPos
                                        ' order, so a line holds iPageMax groups of the same
                                        ' shape.
                                        For iCNT2 = 0 To byPos.GetUpperBound(0)
                                            Select Case byPos(iCNT2)
                                                Case 1
                                                    '名前
                                                    If bTaisyo = True Then
                                                        stStrBuffa.Append(Delimiter)
                                                        ' The member name follows the same rule as column
                                                        ' 11: two fields when bTaisyo is set, otherwise one
                                                        ' field cut at iPsonMax.
                                                        If Len(dPrintData(J).氏名(iPsn)) > iPsonMax Then
                                                            strData = dPrintData(J).氏名(iPsn).Substring(0, iPsonMax)
                                                            stStrBuffa.Append(strData)
                                                            stStrBuffa.Append(Delimiter)
                                                            strData = dPrintData(J).氏名(iPsn).Substring(iPsonMax)
                                                        Else
                                                            ' A name at or under the limit goes whole into the
                                                            ' first field. The second field stays empty but
                                                            ' present.
                                                            strData = dPrintData(J).氏名(iPsn)
                                                            stStrBuffa.Append(strData)
                                                            stStrBuffa.Append(Delimiter)
                                                            strData = ""
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Else
                                                        stStrBuffa.Append(Delimiter)
                                                        If Len(dPrintData(J).氏名(iPsn)) > iPsonMax Then
                                                            strData = dPrintData(J).氏名(iPsn).Substring(0, iPsonMax)
                                                        Else
                                                            strData = dPrintData(J).氏名(iPsn)
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    End If

                                                Case 2
                                                    'かな氏名
                                                    stStrBuffa.Append(Delimiter)
                                                    ' Kana is cut at iPsonMax in every layout.
                                                    If Len(dPrintData(J).カナ氏名(iPsn)) > iPsonMax Then
                                                        strData = dPrintData(J).カナ氏名(iPsn).Substring(0, iPsonMax)
                                                    Else
                                                        strData = dPrintData(J).カナ氏名(iPsn)
                                                    End If
                                                    ' bKokuseki is False only for 富士宮市. There, kana is
                                                    ' left empty for members whose 個人国籍区分 is "1".
                                                    If bKokuseki = False Then
                                                        If dPrintData(J).個人国籍区分(iPsn) = "1" Then
                                                            strData = ""
                                                        End If
                                                    End If
                                                    stStrBuffa.Append(strData)
                                                Case 3
                                                    '性別
                                                    stStrBuffa.Append(Delimiter)
                                                    If dPrintData(J).性別(iPsn).Trim = "" Then
                                                        ' A blank-only gender gives an empty field, not the
                                                        ' byRow(1) value that the IIf below would otherwise
                                                        ' pick.
                                                        strData = ""
                                                    Else
                                                        ' Gender "男" maps to byRow(0), which is "1". Any
                                                        ' other non-blank value maps to byRow(1), which is
                                                        ' "2". A blank stays empty.
                                                        strData = IIf(dPrintData(J).性別(iPsn) = "男", byRow(0), byRow(1))
                                                    End If
                                                    stStrBuffa.Append(strData)

                                                Case 4
                                                    '続柄
                                                    stStrBuffa.Append(Delimiter)
                                                    ' Relationship, nationality, addition number, amount
                                                    ' and age are written as stored, with no trimming or
                                                    ' conversion.
                                                    strData = dPrintData(J).続柄(iPsn)
                                                    stStrBuffa.Append(strData)
                                                Case 5
                                                    '年月日
                                                    stStrBuffa.Append(Delimiter)
                                                    strData = dPrintData(J).生年月日(iPsn)
                                                    ' bNenrei is set only for 佐倉市 and swaps 生年月日 for
                                                    ' 生年月日値.
                                                    If bNenrei = True Then
                                                        strData = dPrintData(J).生年月日値(iPsn)
                                                    End If
                                                    stStrBuffa.Append(strData)
                                                Case 6
                                                    '国籍区分
                                                    stStrBuffa.Append(Delimiter)
                                                    strData = dPrintData(J).個人国籍区分(iPsn)
                                                    stStrBuffa.Append(strData)
                                                Case 7
                                                    '加算対象フラグ
                                                    stStrBuffa.Append(Delimiter)
                                                    ' "1" when an addition number exists, "0" for a
                                                    ' named member without one, and empty for an unused
                                                    ' slot.
                                                    If dPrintData(J).加算対象番号(iPsn).Trim = "" Then
                                                        If dPrintData(J).氏名(iPsn).Trim = "" Then
                                                            strData = ""
                                                        Else
                                                            strData = "0"
                                                        End If
                                                    Else
                                                        strData = "1"
                                                    End If
                                                    stStrBuffa.Append(strData)
                                                Case 8
                                                    '加算対象番号
                                                    stStrBuffa.Append(Delimiter)
                                                    strData = dPrintData(J).加算対象番号(iPsn)
                                                    stStrBuffa.Append(strData)
                                                Case 9
                                                    '給付額
                                                    stStrBuffa.Append(Delimiter)
                                                    ' 給付額値 is written as stored. Unlike column 21,
                                                    ' nothing is stripped here.
                                                    strData = dPrintData(J).給付額値(iPsn)
                                                    stStrBuffa.Append(strData)
                                                Case 10
                                                    '年齢
                                                    stStrBuffa.Append(Delimiter)
                                                    strData = dPrintData(J).年齢(iPsn)
                                                    stStrBuffa.Append(strData)
                                                Case 11
                                                    'UG扶養者組込有無
                                                    stStrBuffa.Append(Delimiter)
                                                    ' Starts empty, so unused slots and members with a
                                                    ' 被扶養者フラグ value write nothing.
                                                    strData = ""
                                                    ' "1" only for a named member whose 被扶養者フラグ is
                                                    ' blank.
                                                    If dPrintData(J).氏名(iPsn).Trim <> "" Then
                                                        If dPrintData(J).被扶養者フラグ(iPsn).Trim = "" Then
                                                            strData = "1"
                                                        End If
                                                    End If
                                                    stStrBuffa.Append(strData)
                                                Case 12
                                                    '個人番号
                                                    stStrBuffa.Append(Delimiter)
                                                    strData = ""
                                                    If dPrintData(J).個人番号(iPsn).Trim <> "" Then
                                                        ' Blank numbers stay empty. Otherwise Val is
                                                        ' applied, then 10-digit zero padding, e.g. "987"
                                                        ' becomes "0000000987". Val stops at the first
                                                        ' character it cannot read as part of a number.
                                                        strData = Val(dPrintData(J).個人番号(iPsn)).ToString("0000000000")
                                                    End If
                                                    stStrBuffa.Append(strData)
                                                Case 13
                                                    '対象者フラグ
                                                    stStrBuffa.Append(Delimiter)
                                                    strData = ""
                                                    If dPrintData(J).氏名(iPsn).Trim <> "" Then
                                                        ' "1" only when the member is named and the birth
                                                        ' date parses and falls on or before d年金基準日. An
                                                        ' unparsable date leaves the column empty.
                                                        If C日付.TryParse(dPrintData(J).生年月日(iPsn), dt) Then
                                                            ' The comparison is inclusive: a birth date equal to
                                                            ' d年金基準日 gives 1, and one day later gives an empty
                                                            ' field.
                                                            If dt <= d年金基準日 Then
                                                                strData = "1"
                                                            End If
                                                        End If
                                                    End If
                                                    stStrBuffa.Append(strData)
                                                Case 14
                                                    '対象者国籍区分
                                                    stStrBuffa.Append(Delimiter)
                                                    strData = ""
                                                    If dPrintData(J).個人国籍区分(iPsn).Trim <> "" Then
                                                        ' Nationality "0" maps to byCount(0), which is "1";
                                                        ' any other non-blank value maps to byCount(2),
                                                        ' which is "3". byCount is filled only in the 佐倉市
                                                        ' branch, the only layouts listing member item 14
                                                        ' and column 20.
                                                        strData = IIf(dPrintData(J).個人国籍区分(iPsn) = "0", byCount(0), byCount(2))
                                                    End If
                                                    stStrBuffa.Append(strData)
                                                Case 15
                                                    '連番
                                                    stStrBuffa.Append(Delimiter)
                                                    ' Starts empty. The serial is counted by slot and
                                                    ' written only for slots with a personal number, so
                                                    ' gaps can appear. Example at iStP 0: numbers in
                                                    ' slots 0, 1 and 3 but not slot 2 give 01, 02,
                                                    ' empty, 04.
                                                    strData = ""
                                                    If dPrintData(J).個人番号(iPsn).Trim <> "" Then
                                                        ' This is the member serial within the household,
                                                        ' counted from iStP so that the first slot read is
                                                        ' 01. It is written only when a personal number
                                                        ' exists. Example: iPsn 3 with iStP 1 gives "03".
                                                        strData = (iPsn + 1 - iStP).ToString("00")
                                                    End If
                                                    stStrBuffa.Append(strData)
                                            End Select
                                        Next iCNT2
                                    Next iPsn
                                    ' After the For loop ends, iPsn is one past the last slot, so
                                    ' i本世帯 = iPageMax + iStP. Continuation pages start reading
                                    ' members from there. Example: iPageMax 12 and iStP 0 give
                                    ' i本世帯 = 12.
                                    i本世帯 = iPsn
                                Else
                                    '2ページ目以降
                                    For iPsn = i本世帯 To i本世帯 + (iPageMax + iStP) - 1
                                        ' Slots past the end of 氏名 get one empty column per byPos
                                        ' entry instead of an index error.
                                        If iPsn > dPrintData(J).氏名.GetUpperBound(0) Then
                                            '2ページ目以降の空白データ
                                            For iCNT2 = 0 To byPos.GetUpperBound(0)
                                                stStrBuffa.Append(Delimiter)
                                                strData = ""
                                                stStrBuffa.Append(strData)
                                            Next iCNT2
                                        Else
                                            ' Within range, every item follows the same rules as
                                            ' on page 0. Only the slot range and the end padding
                                            ' differ.
                                            For iCNT2 = 0 To byPos.GetUpperBound(0)
                                                Select Case byPos(iCNT2)
                                                    Case 1
                                                        '2ページ目以降名前
                                                        If bTaisyo = True Then
                                                            stStrBuffa.Append(Delimiter)
                                                            If Len(dPrintData(J).氏名(iPsn)) > iPsonMax Then
                                                                strData = dPrintData(J).氏名(iPsn).Substring(0, iPsonMax)
                                                                stStrBuffa.Append(strData)
                                                                stStrBuffa.Append(Delimiter)
                                                                strData = dPrintData(J).氏名(iPsn).Substring(iPsonMax)
                                                            Else
                                                                strData = dPrintData(J).氏名(iPsn)
                                                                stStrBuffa.Append(strData)
                                                                stStrBuffa.Append(Delimiter)
                                                                strData = ""
                                                            End If
                                                            stStrBuffa.Append(strData)
                                                        Else
                                                            stStrBuffa.Append(Delimiter)
                                                            If Len(dPrintData(J).氏名(iPsn)) > iPsonMax Then
                                                                strData = dPrintData(J).氏名(iPsn).Substring(0, iPsonMax)
                                                            Else
                                                                strData = dPrintData(J).氏名(iPsn)
                                                            End If
                                                            stStrBuffa.Append(strData)
                                                        End If

                                                    Case 2
                                                        '2ページ目以降かな氏名
                                                        stStrBuffa.Append(Delimiter)
                                                        If Len(dPrintData(J).カナ氏名(iPsn)) > iPsonMax Then
                                                            strData = dPrintData(J).カナ氏名(iPsn).Substring(0, iPsonMax)
                                                        Else
                                                            strData = dPrintData(J).カナ氏名(iPsn)
                                                        End If
                                                        If bKokuseki = False Then
                                                            If dPrintData(J).個人国籍区分(iPsn) = "1" Then
                                                                strData = ""
                                                            End If
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Case 3
                                                        '2ページ目以降性別
                                                        stStrBuffa.Append(Delimiter)
                                                        If dPrintData(J).性別(iPsn).Trim = "" Then
                                                            strData = ""
                                                        Else
                                                            strData = IIf(dPrintData(J).性別(iPsn) = "男", byRow(0), byRow(1))
                                                        End If
                                                        stStrBuffa.Append(strData)

                                                    Case 4
                                                        '2ページ目以降続柄
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = dPrintData(J).続柄(iPsn)
                                                        stStrBuffa.Append(strData)
                                                    Case 5
                                                        '2ページ目以降年月日
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = dPrintData(J).生年月日(iPsn)
                                                        If bNenrei = True Then
                                                            strData = dPrintData(J).生年月日値(iPsn)
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Case 6
                                                        '2ページ目以降国籍区分
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = dPrintData(J).個人国籍区分(iPsn)
                                                        stStrBuffa.Append(strData)
                                                    Case 7
                                                        '2ページ目以降加算対象
                                                        stStrBuffa.Append(Delimiter)
                                                        If dPrintData(J).加算対象番号(iPsn).Trim = "" Then
                                                            If dPrintData(J).氏名(iPsn).Trim = "" Then
                                                                strData = ""
                                                            Else
                                                                strData = "0"
                                                            End If
                                                        Else
                                                            strData = "1"
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Case 8
                                                        '2ページ目以降加算対象番号
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = dPrintData(J).加算対象番号(iPsn)
                                                        stStrBuffa.Append(strData)
                                                    Case 9
                                                        '2ページ目以降給付金額
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = dPrintData(J).給付額値(iPsn)
                                                        stStrBuffa.Append(strData)
                                                    Case 10
                                                        '2ページ目以降年齢
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = dPrintData(J).年齢(iPsn)
                                                        stStrBuffa.Append(strData)

                                                    Case 11
                                                        '2ページ目以降UG扶養者組込有無
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = ""
                                                        If dPrintData(J).氏名(iPsn).Trim <> "" Then
                                                            If dPrintData(J).被扶養者フラグ(iPsn).Trim = "" Then
                                                                strData = "1"
                                                            End If
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Case 12
                                                        '2ページ目以降個人番号
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = ""
                                                        If dPrintData(J).個人番号(iPsn).Trim <> "" Then
                                                            strData = Val(dPrintData(J).個人番号(iPsn)).ToString("0000000000")
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Case 13
                                                        '2ページ目以降対象者フラグ
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = ""
                                                        If dPrintData(J).氏名(iPsn).Trim <> "" Then
                                                            If C日付.TryParse(dPrintData(J).生年月日(iPsn), dt) Then
                                                                If dt <= d年金基準日 Then
                                                                    strData = "1"
                                                                End If
                                                            End If
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Case 14
                                                        '2ページ目以降対象者国籍区分
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = ""
                                                        If dPrintData(J).個人国籍区分(iPsn).Trim <> "" Then
                                                            strData = IIf(dPrintData(J).個人国籍区分(iPsn) = "0", byCount(0), byCount(2))
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                    Case 15
                                                        '2ページ目以降連番
                                                        stStrBuffa.Append(Delimiter)
                                                        strData = ""
                                                        If dPrintData(J).個人番号(iPsn).Trim <> "" Then
                                                            ' iPsn keeps counting across pages, so the serial
                                                            ' continues. Example: with iStP 0 and iPageMax 12,
                                                            ' page 2 starts with slot 12, written as 13.
                                                            strData = (iPsn + 1 - iStP).ToString("00")
                                                        End If
                                                        stStrBuffa.Append(strData)
                                                End Select
                                            Next iCNT2
                                        End If
                                    Next iPsn
                                    ' Advancing by the slots just read lets a third page continue
                                    ' after the second. Example: iPageMax 12 and iStP 0 give slots
                                    ' 0-11, 12-23 and 24-35.
                                    i本世帯 = iPsn
                                End If

                            Case 14
                                '給付額計
                                stStrBuffa.Append(Delimiter)
                                ' The total is written as stored here, while column 21 writes it
                                ' with commas and 円 removed.
                                strData = dPrintData(J).給付額計
                                stStrBuffa.Append(strData)
                            Case 15
                                '世帯コード
                                stStrBuffa.Append(Delimiter)
                                ' 世帯コード, 外国人含む and 未申告含む are copied unchanged onto every page of
                                ' the household.
                                strData = dPrintData(J).世帯コード
                                stStrBuffa.Append(strData)
                            Case 16
                                '外国人含む世帯
                                stStrBuffa.Append(Delimiter)
                                strData = dPrintData(J).外国人含む
                                stStrBuffa.Append(strData)
                            Case 17
                                '未申告含む世帯
                                stStrBuffa.Append(Delimiter)
                                strData = dPrintData(J).未申告含む
                                stStrBuffa.Append(strData)
                            Case 18
                                '代表者番号
                                stStrBuffa.Append(Delimiter)
                                ' Val reads the leading number and the result is zero-padded to 10
                                ' digits. A blank value becomes 0000000000 because Val("") is 0.
                                ' Example: "12345" becomes "0000012345".
                                strData = Val(dPrintData(J).代表者番号).ToString("0000000000")
                                stStrBuffa.Append(strData)
                            Case 19
                                '基準日
                                stStrBuffa.Append(Delimiter)
                                strData = dPrintData(J).発送日
                                ' For 佐倉市 a parsable 発送日 is rewritten as yyyyMMdd; otherwise the
                                ' raw value is written.
                                If bNenrei = True Then
                                    If C日付.TryParse(dPrintData(J).発送日, dt) Then
                                        strData = dt.ToString("yyyyMMdd")
                                    End If
                                End If
                                stStrBuffa.Append(strData)
                            Case 20
                                '請求区分
                                stStrBuffa.Append(Delimiter)
                                ' The checkbox maps to byCount values "1" or "3", which are filled
                                ' only for 佐倉市.
                                strData = IIf(chk2_1.Checked, byCount(0), byCount(2))
                                stStrBuffa.Append(strData)
                            Case 21
                                '給付額計(数字のみ)
                                stStrBuffa.Append(Delimiter)
                                ' Commas and 円 are stripped; for example, "30,000円" becomes
                                ' "30000".
                                strData = dPrintData(J).給付額計.Replace(",", "")
                                strData = strData.Replace("円", "")
                                If bHalfWidth And K > 0 Then
                                    ' Continuation pages under bHalfWidth show ****** in place of
                                    ' the total.
                                    strData = "******"
                                End If
                                stStrBuffa.Append(strData)
                            Case 22
                                '本世帯コード
                                stStrBuffa.Append(Delimiter)
                                strData = dPrintData(J).本世帯コード
                                stStrBuffa.Append(strData)
                            ' This is the representative block for index 0. It writes the name
                            ' split in two columns, then kana, gender and birth date, five columns
                            ' in all. Each part is blanked on continuation pages under bHalfWidth.
                            Case 23
                                stStrBuffa.Append(Delimiter)
                                ' In the long-name branch only the first piece is blanked here.
                                ' The second piece is blanked by the check after the If.
                                If Len(dPrintData(J).氏名(0)) > iPsonMax Then
                                    strData = dPrintData(J).氏名(0).Substring(0, iPsonMax)
                                    If bHalfWidth And K > 0 Then
                                        strData = ""
                                    End If
                                    stStrBuffa.Append(strData)
                                    stStrBuffa.Append(Delimiter)
                                    strData = dPrintData(J).氏名(0).Substring(iPsonMax)
                                Else
                                    strData = dPrintData(J).氏名(0)
                                    If bHalfWidth And K > 0 Then
                                        strData = ""
                                    End If
                                    stStrBuffa.Append(strData)
                                    stStrBuffa.Append(Delimiter)
                                    strData = ""
                                End If
                                ' Needed for the long-name branch, whose second piece is assigned
                                ' after the earlier blanking check.
                                If bHalfWidth And K > 0 Then
                                    strData = ""
                                End If
                                stStrBuffa.Append(strData)
                                stStrBuffa.Append(Delimiter)
                                If Len(dPrintData(J).カナ氏名(0)) > iPsonMax Then
                                    strData = dPrintData(J).カナ氏名(0).Substring(0, iPsonMax)
                                Else
                                    strData = dPrintData(J).カナ氏名(0)
                                End If
                                ' The representative's kana follows the member kana rule: it is
                                ' empty under bKokuseki False when 個人国籍区分(0) is 1.
                                If bKokuseki = False Then
                                    If dPrintData(J).個人国籍区分(0) = "1" Then
                                        strData = ""
                                    End If
                                End If
                                If bHalfWidth And K > 0 Then
                                    strData = ""
                                End If
                                stStrBuffa.Append(strData)

                                stStrBuffa.Append(Delimiter)
                                If dPrintData(J).性別(0).Trim = "" Then
                                    strData = ""
                                Else
                                    strData = IIf(dPrintData(J).性別(0) = "男", byRow(0), byRow(1))
                                End If
                                If bHalfWidth And K > 0 Then
                                    strData = ""
                                End If
                                stStrBuffa.Append(strData)

                                stStrBuffa.Append(Delimiter)
                                strData = dPrintData(J).生年月日(0)
                                ' Only 佐倉市 sets bNenrei, and its layouts do not list code 23, so
                                ' the 富士宮市 layout writes 生年月日 as stored.
                                If bNenrei Then
                                    strData = dPrintData(J).生年月日値(0)
                                End If

                                If bHalfWidth And K > 0 Then
                                    strData = ""
                                End If
                                stStrBuffa.Append(strData)

                            ' Code 99 keeps a position in the layout as an empty column.
                            Case 99
                                '空データ
                                stStrBuffa.Append(Delimiter)
                                strData = ""
                                stStrBuffa.Append(strData)
                        End Select
                    Next I

                    ' Each page of a household ends as one CRLF-terminated line.
                    stStrBuffa.Append(vbCrLf)

                Next K

                '書き込み
                If J > 0 And (J Mod 300 = 0) Then
                    ' ToString copies out the lines gathered since the previous flush.
                    sData = stStrBuffa.ToString

                    If dJititaiData.市区町村名 = "佐倉市" Then
                        Dim sjes As System.Text.Encoding = System.Text.Encoding.GetEncoding(Encoding)
                        ' 佐倉市 chunks are appended with UnicodeEncoding(False, False), which is
                        ' little-endian UTF-16 with no byte order mark.
                        sjes = New UnicodeEncoding(False, False)
                        ' Append mode adds to the file created above, so chunks land in household
                        ' order.
                        My.Computer.FileSystem.WriteAllText(Musen, sData, True, sjes)
                    Else
                        ' Other layouts use the encoding named by Encoding, which is utf-8 for
                        ' them.
                        My.Computer.FileSystem.WriteAllText(Musen, sData, True, System.Text.Encoding.GetEncoding(Encoding))
                    End If
                    ' Setting Length to 0 empties the builder but keeps its grown capacity for the
                    ' next chunk.
                    stStrBuffa.Length = 0
                    sData = ""
                End If

                ' One step per household, held at Maximum because setting Value above Maximum
                ' raises an exception.
                If job_bar.Value < job_bar.Maximum Then
                    job_bar.Value += 1
                End If
            Next J
            ' Whatever remains after the last 300-household flush is appended here, even when it
            ' is empty.
            sData = stStrBuffa.ToString

            If dJititaiData.市区町村名 = "佐倉市" Then
                Dim sjes As System.Text.Encoding = System.Text.Encoding.GetEncoding(Encoding)
                sjes = New UnicodeEncoding(False, False)
                ' The remainder is written with the same encoding choice as the periodic flush.
                My.Computer.FileSystem.WriteAllText(Musen, sData, True, sjes)
            Else
                My.Computer.FileSystem.WriteAllText(Musen, sData, True, System.Text.Encoding.GetEncoding(Encoding))
            End If

            stStrBuffa.Length = 0
            sData = ""

            ' Reached only when every household and the final write succeeded.
            bRtn = True
        Catch ex As Exception
            ' The message carries the representative number, page, column index and member item
            ' index so the failing field can be found. The method then returns False instead of
            ' rethrowing.
            ShowErrorMessageException(ex.Message & "(代表番号:" & If(J <= dPrintData.GetUpperBound(0), dPrintData(J).代表者番号, String.Empty) & ",ページ:" & K & "/" & JJ & ",出力項目:" & I & ",対象者項目:" & iCNT2 & ")", String.Empty, "CSV出力", MessageBoxIcon.Hand)
            ' J can be one past the last index when the final write fails after the loop, which is
            ' why the message reads 代表者番号 only while J is in range.
            bRtn = False
        End Try

        Return bRtn
    End Function

#End Region

End Class
