' Builds the Access print database for application forms. A template .org file is copied to a
' fresh .mdb, with a copy in the custom folder taking precedence, and the run's settings are
' stored in its 設定 table. SetPrintData then walks dPrintData inside a single transaction and gives
' each household a sending sequence number from range-based counters. It inserts one 申請書 row per
' printed page, and households larger than one page are split across continuation rows. Column
' lists and VALUES lists are concatenated side by side with per-city and per-mode variations, so
' they must stay aligned by position.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.WorkBook
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.Win32
Imports System.Management

Partial Public Class frm申請書印刷
    Inherits EturanKanri.frm受付系画面ベース

    ''' <summary>
    ''' Returns True once every 申請書 row is inserted and committed, and False if the database cannot
    ''' be opened or an error reaches DBError. pFlg and pPrint are used only in the 設定 row. pSType
    ''' selects single-member (1) or multi-member (0) households when MultiRepo is set. Besides the
    ''' inserted rows, the caller gets d個人世帯数, d複数世帯数 and dシーケンス情報 filled.
    ''' </summary>
    Private Function SetPrintData(ByVal pFlg As String, ByVal pPrint As String, ByVal pSType As Integer) As Boolean

        Dim pRecCount As Long
        Dim k As Integer
        Dim ZIndex As Integer
        Dim l As Integer
        Dim SEQCalc(6) As Long
        Dim Str As String
        ' Receives C日付.TryParse results for the 佐倉市 birthday comparison against d年金基準日.
        Dim wkBirthday As DateTime

        Dim GyoCnt As Integer

        ' These household tallies are not locals, so they are zeroed here; otherwise they would
        ' keep growing across calls.
        d個人世帯数 = 0
        d複数世帯数 = 0

        wMDB = ""
        Dim wDir As String = ""

        ' Dir returns an empty string when nothing matches. The custom template is used only if it
        ' exists, and the application folder's template otherwise. wMDB holds the path without its
        ' extension.
        wDir = Dir(My.Application.Info.DirectoryPath & "\custom\" & "給付金印刷" & ".org", FileAttribute.Normal)
        If wDir <> "" Then
            wMDB = My.Application.Info.DirectoryPath & "\custom\" & "給付金印刷"
        Else
            wMDB = My.Application.Info.DirectoryPath & "\" & "給付金印刷"
        End If

        ' The working .mdb is always rebuilt from the .org template, so every run starts with the
        ' template's contents. Any previous copy is deleted first so FileCopy replaces it.
        If Dir(wMDB & ".mdb", FileAttribute.Normal) <> "" Then
            Kill(wMDB & ".mdb")
        End If
        FileCopy(wMDB & ".org", wMDB & ".mdb")

        ' データベースオープン
        If mdlACPrin.OpenDataBase() = False Then

            ' Nothing has been written yet at this point, so a failed open just reports False.
            Return False

        End If

        job_bar.Value = 0
        job_msg.Text = "印刷データ作成中..."

        ' Lets the reset progress bar and message repaint before the long insert loop occupies the
        ' UI thread.
        Application.DoEvents()

        Str = ""
        Str = Str & "INSERT INTO 設定 (Set1,Set2,Set3)"
        ' Font name and the two flags are stored as one settings row; SqlText keeps any quote in
        ' them from breaking the literal.
        Str = Str & " VALUES ( '" & SqlText(pFlg) & "','" & SqlText(pPrint) & "','" & SqlText(mFontName) & "')"

        ' The settings row gets its own transaction and is committed before any data rows, so a
        ' later rollback of the data leaves it in place.
        gConElect.BeginTrans()

        On Error GoTo DBError

        gConElect.Execute(Str & ";")
        gConElect.CommitTrans()

        ' Trapping is off from here until the loop's first Execute re-arms it. Once armed, it
        ' stays in effect for every later household, so any runtime error after that point, not
        ' only a database one, jumps to DBError.
        On Error GoTo 0

        ' Every 申請書 insert runs inside this one transaction, so all rows commit together after the
        ' loop or are all rolled back in DBError.
        gConElect.BeginTrans()

        ' Seven running counters, each starting at the base of its own 100000-wide range. Indexes
        ' 0-2 serve in-city households of 1, 2 and 3 pages, indexes 3-5 serve the other households
        ' of 1, 2 and 3 pages, and index 6 serves 文字数超過 records. Each counter is incremented
        ' before use, so the first number issued from a range is base + 1.
        SEQCalc(0) = 100000 '通常
        SEQCalc(1) = 200000 '通常
        SEQCalc(2) = 300000 '通常
        SEQCalc(3) = 400000 '通常
        SEQCalc(4) = 500000 '通常
        SEQCalc(5) = 600000 '通常
        SEQCalc(6) = 700000 '不鮮明

        ' For additional sends (chkADD), every household draws from counter 0 regardless of pages
        ' or city. Numbering continues above Max送付No but never starts below the 800000 range. For
        ' example, Max送付No 812345 gives a first number of 812346, while 5000 gives 800001.
        If chkADD.Checked = True Then
            If Max送付No < 800000 Then
                SEQCalc(0) = 800000
            Else
                SEQCalc(0) = Max送付No
            End If
        End If

        'シーケンス情報
        ReDim dシーケンス情報(-1)


        ' Records skipped by Continue For do not advance the progress bar; only records reaching
        ' the end of the body do.
        For pRecCount = 0 To UBound(dPrintData)

            'データが存在しない場合
            If dPrintData(pRecCount).代表者番号 Is Nothing Then
                Continue For
            End If

            ' Must be cleared here because the single-page branch appends its INSERT directly onto
            ' Str.
            Str = ""

            ' With MultiRepo, pSType 1 drops households with more than one beneficiary, and pSType
            ' 0 drops those with exactly one; any other pSType keeps both kinds. Kept households
            ' are tallied as single or multiple, and zero-beneficiary ones are not tallied.
            ' Without MultiRepo, every household reaching here counts as multiple,
            ' zero-beneficiary ones included.
            If MultiRepo Then

                '世帯選択で分ける場合
                If pSType = 1 And dPrintData(pRecCount).給付対象数 > 1 Then
                    Continue For
                ElseIf pSType = 0 And dPrintData(pRecCount).給付対象数 = 1 Then
                    Continue For
                Else

                End If

                If dPrintData(pRecCount).給付対象数 = 1 Then

                    d個人世帯数 = d個人世帯数 + 1

                ElseIf dPrintData(pRecCount).給付対象数 > 1 Then

                    d複数世帯数 = d複数世帯数 + 1

                End If


            Else

                d複数世帯数 = d複数世帯数 + 1

            End If

            '0件世帯は除く
            If Val(dPrintData(pRecCount).給付対象数) = Val("0") Then
                Continue For
            End If

            ' Page 1 holds DaihyoCnt + PMaxCnt people and each continuation page holds PMaxCnt
            ' more. GyoCnt is the page count, the ceiling of (members - DaihyoCnt) / PMaxCnt. For
            ' example, with PMaxCnt 10 and DaihyoCnt 5, 27 members give 22 \ 10 = 2, plus 1 for
            ' the remainder 2, so 3 pages of 15, 10 and 2 people. This branch is only entered with
            ' more than PMaxCnt people beyond DaihyoCnt, so GyoCnt is at least 2 here.
            If dPrintData(pRecCount).給付対象数 > PMaxCnt + DaihyoCnt Then

                GyoCnt = (dPrintData(pRecCount).給付対象数 - DaihyoCnt) \ PMaxCnt
                If ((dPrintData(pRecCount).給付対象数) - DaihyoCnt) Mod PMaxCnt > 0 Then
                    GyoCnt = GyoCnt + 1
                End If

                ' One sequence entry per household, not per page; every page of the household is
                ' written with this entry's SNumber.
                ReDim Preserve dシーケンス情報(0 To dシーケンス情報.GetUpperBound(0) + 1)

                If chkADD.Checked = True Then

                    SEQCalc(0) = SEQCalc(0) + 1
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(0)
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(pRecCount).世帯コード
                Else
                    ' Without chkADD, 文字数超過 records use counter 6. Otherwise the counter index
                    ' depends on page count and city flag: GyoCnt - 1 when 市内外 is 0 and GyoCnt + 2
                    ' for any other value. So a 2-page in-city household draws from counter 1
                    ' (200001, 200002, ...) and a 3-page out-of-city one from counter 5 (600001,
                    ' ...).
                    If dPrintData(pRecCount).文字数超過 = 1 Then

                        SEQCalc(6) = SEQCalc(6) + 1
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(6)

                    Else
                        If dPrintData(pRecCount).市内外 = 0 Then

                            SEQCalc(GyoCnt - 1) = SEQCalc(GyoCnt - 1) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(GyoCnt - 1)

                        Else

                            SEQCalc(GyoCnt + 2) = SEQCalc(GyoCnt + 2) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(GyoCnt + 2)

                        End If
                    End If
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(pRecCount).世帯コード
                End If

                ' One INSERT per page. Page 1 carries the full header and the first DaihyoCnt +
                ' PMaxCnt people. Later pages carry totals, their continuation people and footer
                ' fields. ページ is set to l.
                For l = 1 To GyoCnt

                    'データ作成
                    If l = 1 Then
                        Str = ""
                        ' Columns and values are matched only by position, so a column added under
                        ' a condition needs its value added under exactly the same condition at
                        ' the same place.
                        Str = Str & "INSERT INTO 申請書 "
                        Str = Str & " (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,世帯コード,"
                        Str = Str & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"


                        If gSystemMode = 0 Then
                            Str = Str & "基準額計,加算額計,"
                        End If

                        Str = Str & "給付対象数,"

                        ' Column numbers start at 1 while the person arrays start at 0, so column
                        ' 氏名k takes index k-1. Each person has 10 columns in mode 0 (with 給付対象 and
                        ' 申請) and 8 otherwise.
                        For k = 1 To PMaxCnt + DaihyoCnt
                            Str = Str & "氏名" & k & ","
                            Str = Str & "氏名カナ" & k & ","
                            Str = Str & "続柄" & k & ","
                            Str = Str & "生年月日" & k & ","
                            Str = Str & "性別" & k & ","
                            Str = Str & "給付額" & k & ","
                            Str = Str & "年齢" & k & ","
                            If gSystemMode = 0 Then
                                Str = Str & "給付対象" & k & ","
                                Str = Str & "申請" & k & ","
                            End If

                            If gSystemMode = 1 Then
                            End If
                            Str = Str & "国籍区分" & k & ","
                        Next k
                        ' For 市川市, a 15th-person set without 続柄, 給付額 or 年齢 is appended; its values
                        ' come from array index 14 further down.
                        If dJititaiData.市区町村名 = "市川市" Then
                            Str = Str & "氏名15,氏名カナ15,生年月日15,性別15,"
                        End If

                        Str = Str & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,住所コード,"

                        ' 振込予定日 exists only for 市川市 with chkFubi checked, and the value list
                        ' repeats exactly this test.
                        If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                            Str = Str & "振込予定日,"
                        End If

                        Str = Str & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人)"


                        ' The first value opens a literal, and every later value prepends ',' to
                        ' close the previous literal and open the next. The シーケンスNo value closes
                        ' the last quoted literal and ページ follows unquoted. バーコード fills both バーコード
                        ' and 照会番号.
                        Str = Str & " VALUES ( '" & SqlText(dPrintData(pRecCount).バーコード)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).バーコード)


                        ' The 市区町村名, 市区町村長名, 市区町村長役職 and 世帯コード columns carry different data per
                        ' city. 佐倉市 stores 未申告含む, the two 基準日住所 lines and 本世帯コード. 船橋市 and 市川市
                        ' store the city name and the two address lines with an empty 世帯コード. Other
                        ' cities get name, mayor and title with an empty 世帯コード. A blank 基準日住所２
                        ' becomes a full-width space.
                        Select Case dJititaiData.市区町村名

                            Case "佐倉市"
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).未申告含む)
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).基準日住所１)
                                Str = Str & "','" & SqlText(IIf(dPrintData(pRecCount).基準日住所２.Trim = "", "　", dPrintData(pRecCount).基準日住所２))
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).本世帯コード)
                            Case "船橋市", "市川市"
                                Str = Str & "','" & SqlText(dJititaiData.市区町村名)
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).基準日住所１)
                                Str = Str & "','" & SqlText(IIf(dPrintData(pRecCount).基準日住所２.Trim = "", "　", dPrintData(pRecCount).基準日住所２))
                                Str = Str & "','"


                            Case Else
                                Str = Str & "','" & SqlText(dJititaiData.市区町村名)
                                Str = Str & "','" & SqlText(dJititaiData.市区町村長氏名)
                                Str = Str & "','" & SqlText(dJititaiData.市区町村長役職)
                                Str = Str & "','"
                        End Select

                        Str = Str & "','" & SqlText(dPrintData(pRecCount).カスタマーバーコード)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).郵便番号)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).住所1)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).住所2)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).住所3)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).住所4)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).給付額計)

                        ' 佐倉市 reuses the 申請期限日 column for 外国人含む; every other city gets the shared
                        ' deadline from dJititaiData.
                        If dJititaiData.市区町村名 = "佐倉市" Then
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).外国人含む)
                        Else
                            Str = Str & "','" & SqlText(dJititaiData.申請期限日)

                        End If
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).発送日)

                        ' Mode 0 only; 弘前市 and 上尾市 store 加算対象数 in the 加算額計 column instead of the
                        ' amount.
                        If gSystemMode = 0 Then
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).基準額計)

                            If dJititaiData.市区町村名 = "弘前市" Or dJititaiData.市区町村名 = "上尾市" Then
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).加算対象数)
                            Else
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).加算額計)
                            End If
                        End If

                        Str = Str & "','" & SqlText(dPrintData(pRecCount).給付対象数)

                        ' After this loop k equals PMaxCnt + DaihyoCnt, the 0-based index of the
                        ' first person for page 2.
                        For k = 0 To PMaxCnt + DaihyoCnt - 1
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).氏名(k))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).カナ氏名(k))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).続柄(k))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).生年月日(k))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).性別(k))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).給付額(k))

                            Str = Str & "','" & SqlText(dPrintData(pRecCount).年齢(k))
                            If gSystemMode = 0 Then

                                ' For 佐倉市, the 給付対象 column is empty when the birthday parses and
                                ' falls on or before d年金基準日. It is masked with asterisks when the
                                ' birthday is later or unparsable. Other cities get the trimmed
                                ' 加算対象番号.
                                If dJititaiData.市区町村名 = "佐倉市" Then

                                    If C日付.TryParse(dPrintData(pRecCount).生年月日(k), wkBirthday) Then
                                        If wkBirthday <= d年金基準日 Then
                                            Str = Str & "','"
                                        Else
                                            Str = Str & "','" & "*********"

                                        End If
                                    Else

                                        Str = Str & "','" & "*********"
                                    End If

                                Else

                                    Str = Str & "','" & SqlText(dPrintData(pRecCount).加算対象番号(k).Trim)
                                End If

                                ' 佐倉市 masks the 申請 column for people with a non-blank 被扶養者フラグ and
                                ' name. 市川市 turns 課税状況 codes 0, 1 and 2 into 未申告, 非課税 and 課税, and
                                ' masks any other code. Every remaining case, including unmasked
                                ' 佐倉市 people, gets a full-width space.
                                If dJititaiData.市区町村名 = "佐倉市" And dPrintData(pRecCount).被扶養者フラグ(k).Trim <> "" And dPrintData(pRecCount).氏名(k).Trim <> "" Then

                                    Str = Str & "','" & "****"

                                ElseIf dJititaiData.市区町村名 = "市川市" Then

                                    If dPrintData(pRecCount).課税状況(k).Trim = "0" Then
                                        Str = Str & "','" & "未申告"
                                    ElseIf dPrintData(pRecCount).課税状況(k).Trim = "1" Then

                                        Str = Str & "','" & "非課税"
                                    ElseIf dPrintData(pRecCount).課税状況(k).Trim = "2" Then

                                        Str = Str & "','" & "課税"
                                    Else
                                        Str = Str & "','" & "*****"

                                    End If

                                Else

                                    Str = Str & "','" & "　"

                                End If
                            End If

                            If gSystemMode = 1 Then
                            End If
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).個人国籍区分(k))

                        Next

                        ' Fills the 氏名15 set listed in the columns above, reading index 14 of the
                        ' person arrays.
                        If dJititaiData.市区町村名 = "市川市" Then
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).氏名(14))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).カナ氏名(14))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).生年月日(14))
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).性別(14))
                        End If

                        ' ZIndex carries the next unprinted person index into the continuation
                        ' pages of this household.
                        ZIndex = k

                        Str = Str & "','" & SqlText(dJititaiData.問合せ先)
                        Str = Str & "','" & SqlText(dJititaiData.問合せ先電話)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).送付氏名1)

                        Str = Str & "','" & SqlText(dPrintData(pRecCount).送付氏名2)

                        Str = Str & "','" & SqlText(dPrintData(pRecCount).送付氏名3)

                        Str = Str & "','" & SqlText(dPrintData(pRecCount).住所コード)

                        If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                            ' Passed without SqlText because this date pattern yields only digits
                            ' and a space.
                            Str = Str & "','" & dPrintData(pRecCount).審査日時.ToString("yyyyMMdd HHmmssfff")
                        End If

                        ' The title follows gSystemMode: 0 for 臨時福祉給付金 and 1 for 子育て臨時福祉給付金.
                        If gSystemMode = 0 Then
                            Str = Str & "','" & "臨時福祉給付金"
                        ElseIf gSystemMode = 1 Then
                            Str = Str & "','" & "子育て臨時福祉給付金"
                        End If

                        ' 不備理由 is filled only when chkFubi or chkKumi is checked; otherwise it is
                        ' an empty literal.
                        If chkFubi.Checked = True Or chkKumi.Checked = True Then
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).不備理由内容)

                        Else
                            Str = Str & "','"

                        End If

                        ' A first print writes the SNumber just assigned to this household. A
                        ' reprint writes the household's existing 送付番号, although a sequence entry
                        ' and counter step were still taken above.
                        If RePrint = False Then

                            Str = Str & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"

                        Else
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).送付番号) & "'"

                        End If
                        Str = Str & "," & l

                        ' The last two values map to 代表者番号 and ゆうちょ名義人 by position, so 重複対象 lands
                        ' in the ゆうちょ名義人 column.
                        Str = Str & ",'" & SqlText(dPrintData(pRecCount).代表者番号) & "'"

                        Str = Str & ",'" & SqlText(dPrintData(pRecCount).重複対象) & "'"

                        Str = Str & " )"

                    Else

                        Str = ""
                        ' Continuation rows omit address, city, sender and 代表者番号 fields. Their
                        ' people go in the columns numbered DaihyoCnt+1 onward, so the
                        ' representative block's slots stay empty.
                        Str = Str & "INSERT INTO 申請書 "
                        Str = Str & " (バーコード,照会番号,"
                        If gSystemMode = 0 Then
                            Str = Str & "基準額計,加算額計,"
                        End If
                        Str = Str & "給付対象数,"

                        For k = DaihyoCnt + 1 To PMaxCnt + DaihyoCnt
                            Str = Str & "氏名" & k & ","
                            Str = Str & "氏名カナ" & k & ","
                            Str = Str & "続柄" & k & ","
                            Str = Str & "生年月日" & k & ","
                            Str = Str & "性別" & k & ","
                            Str = Str & "給付額" & k & ","
                            Str = Str & "年齢" & k & ","
                            If gSystemMode = 0 Then
                                Str = Str & "給付対象" & k & ","
                                Str = Str & "申請" & k & ","
                            End If

                            If gSystemMode = 1 Then
                            End If

                            Str = Str & "国籍区分" & k & ","
                        Next k

                        Str = Str & "問合せ先,問合せ先電話,住所コード,"

                        If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                            Str = Str & "振込予定日,"
                        End If

                        ' Only 富士宮市 lists 給付額計 on continuation rows, and its value there is an
                        ' asterisk mask rather than the total.
                        If dJititaiData.市区町村名 = "富士宮市" Then
                            Str = Str & "給付額計,"
                        End If

                        Str = Str & "給付金タイトル,不備理由,シーケンスNo,ページ)"


                        Str = Str & " VALUES ( '" & SqlText(dPrintData(pRecCount).バーコード)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).バーコード)

                        If gSystemMode = 0 Then

                            Str = Str & "','" & SqlText(dPrintData(pRecCount).基準額計)

                            If dJititaiData.市区町村名 = "弘前市" Or dJititaiData.市区町村名 = "上尾市" Then
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).加算対象数)

                            Else
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).加算額計)

                            End If
                        End If

                        Str = Str & "','" & SqlText(dPrintData(pRecCount).給付対象数)


                        ' Reads PMaxCnt people starting at ZIndex. With PMaxCnt 10 and DaihyoCnt
                        ' 5, page 2 reads indexes 15-24 and page 3 reads 25-34.
                        For k = ZIndex To ZIndex + PMaxCnt - 1

                            ' Slots past the end of the person arrays are padded with as many
                            ' values as the columns expect: seven person fields, two more in mode
                            ' 0, and the trailing one for 国籍区分. 市川市 uses asterisk masks; other
                            ' cities use empty strings, with a full-width space in 申請.
                            If k > dPrintData(pRecCount).氏名.GetUpperBound(0) Then

                                If dJititaiData.市区町村名 = "市川市" Then
                                    Str = Str & "','" & "**********"
                                    Str = Str & "','" & "**********"
                                    Str = Str & "','" & "***"
                                    Str = Str & "','" & "*****"
                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    If gSystemMode = 0 Then
                                        Str = Str & "','" & ""
                                        Str = Str & "','" & "*****"

                                    End If
                                    Str = Str & "','"
                                Else

                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    Str = Str & "','" & ""
                                    If gSystemMode = 0 Then
                                        Str = Str & "','" & ""
                                        Str = Str & "','" & "　"

                                    End If
                                    Str = Str & "','"

                                End If
                            Else

                                Str = Str & "','" & SqlText(dPrintData(pRecCount).氏名(k))
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).カナ氏名(k))
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).続柄(k))
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).生年月日(k))
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).性別(k))
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).給付額(k))
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).年齢(k))
                                If gSystemMode = 0 Then


                                    If dJititaiData.市区町村名 = "佐倉市" Then

                                        If C日付.TryParse(dPrintData(pRecCount).生年月日(k), wkBirthday) Then
                                            If wkBirthday <= d年金基準日 Then
                                                Str = Str & "','"
                                            Else
                                                Str = Str & "','" & "*********"

                                            End If
                                        Else

                                            Str = Str & "','" & "*********"
                                        End If

                                    Else

                                        Str = Str & "','" & SqlText(dPrintData(pRecCount).加算対象番号(k).Trim)
                                    End If

                                    If dJititaiData.市区町村名 = "佐倉市" And dPrintData(pRecCount).被扶養者フラグ(k).Trim <> "" And dPrintData(pRecCount).氏名(k).Trim <> "" Then

                                        Str = Str & "','" & "****"

                                    ElseIf dJititaiData.市区町村名 = "市川市" Then

                                        If dPrintData(pRecCount).課税状況(k).Trim = "0" Then
                                            Str = Str & "','" & "未申告"
                                        ElseIf dPrintData(pRecCount).課税状況(k).Trim = "1" Then

                                            Str = Str & "','" & "非課税"
                                        ElseIf dPrintData(pRecCount).課税状況(k).Trim = "2" Then

                                            Str = Str & "','" & "課税"
                                        Else
                                            Str = Str & "','" & "*****"

                                        End If

                                    Else

                                        Str = Str & "','" & "　"

                                    End If
                                End If

                                If gSystemMode = 1 Then
                                End If
                                Str = Str & "','" & SqlText(dPrintData(pRecCount).個人国籍区分(k))

                            End If

                        Next

                        ' k is now ZIndex + PMaxCnt, so the next page resumes at the first person
                        ' not yet written.
                        ZIndex = k

                        Str = Str & "','" & SqlText(dJititaiData.問合せ先)
                        Str = Str & "','" & SqlText(dJititaiData.問合せ先電話)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).住所コード)
                        If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                            Str = Str & "','" & dPrintData(pRecCount).審査日時.ToString("yyyyMMdd HHmmssfff")
                        End If

                        If dJititaiData.市区町村名 = "富士宮市" Then
                            Str = Str & "','" & "******"
                        End If

                        If gSystemMode = 0 Then
                            Str = Str & "','" & "臨時福祉給付金"
                        ElseIf gSystemMode = 1 Then
                            Str = Str & "','" & "子育て臨時福祉給付金"
                        End If

                        If chkFubi.Checked = True Or chkKumi.Checked = True Then
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).不備理由内容)
                        Else
                            Str = Str & "','"
                        End If

                        If RePrint = False Then

                            Str = Str & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"

                        Else
                            Str = Str & "','" & SqlText(dPrintData(pRecCount).送付番号) & "'"

                        End If
                        Str = Str & "," & l

                        Str = Str & " )"

                    End If


                    ' The handler is armed before each Execute, so a failing insert jumps to
                    ' DBError, which rolls back every row written so far for all households.
                    On Error GoTo DBError

                    gConElect.Execute(Str & ";")

                Next l


            Else

                'シーケンス情報
                ReDim Preserve dシーケンス情報(0 To dシーケンス情報.GetUpperBound(0) + 1)

                ' Single-page households use the same numbering with the page count fixed at 1.
                ' In-city ones draw from counter 0, the others from counter 3, and 文字数超過 records
                ' from counter 6.
                If chkADD.Checked = True Then

                    SEQCalc(0) = SEQCalc(0) + 1
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(0)
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(pRecCount).世帯コード
                Else

                    If dPrintData(pRecCount).文字数超過 = 1 Then
                        SEQCalc(6) = SEQCalc(6) + 1
                        dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(6)

                    Else
                        If dPrintData(pRecCount).市内外 = 0 Then

                            SEQCalc(0) = SEQCalc(0) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(0)

                        Else

                            SEQCalc(3) = SEQCalc(3) + 1
                            dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber = SEQCalc(3)

                        End If
                    End If
                    dシーケンス情報(dシーケンス情報.GetUpperBound(0)).世帯コード = dPrintData(pRecCount).世帯コード

                End If

                ' Appends onto the Str cleared at the top of the loop. This row always lists 15
                ' person sets and reads indexes 0-14, independent of PMaxCnt and DaihyoCnt, so
                ' each person array needs at least 15 elements.
                Str = Str & "INSERT INTO 申請書 "
                Str = Str & " (バーコード,照会番号,市区町村名,市区町村長名,市区町村長役職,世帯コード,"
                Str = Str & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,申請期限日,発送日,"


                If gSystemMode = 0 Then
                    Str = Str & "基準額計,加算額計,"
                End If

                Str = Str & "給付対象数,"

                For k = 1 To 15
                    Str = Str & "氏名" & k & ","
                    Str = Str & "氏名カナ" & k & ","
                    Str = Str & "続柄" & k & ","
                    Str = Str & "生年月日" & k & ","
                    Str = Str & "性別" & k & ","
                    Str = Str & "給付額" & k & ","
                    Str = Str & "年齢" & k & ","
                    If gSystemMode = 0 Then
                        Str = Str & "給付対象" & k & ","
                        Str = Str & "申請" & k & ","
                    End If

                    If gSystemMode = 1 Then

                    End If

                    Str = Str & "国籍区分" & k & ","
                Next k

                Str = Str & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,住所コード,"

                If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                    Str = Str & "振込予定日,"
                End If

                Str = Str & "給付金タイトル,不備理由,シーケンスNo,ページ,代表者番号,ゆうちょ名義人)"


                Str = Str & " VALUES ( '" & SqlText(dPrintData(pRecCount).バーコード)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).バーコード)


                Select Case dJititaiData.市区町村名

                    Case "佐倉市"

                        Str = Str & "','" & SqlText(dPrintData(pRecCount).未申告含む)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).基準日住所１)

                        Str = Str & "','" & SqlText(IIf(dPrintData(pRecCount).基準日住所２.Trim = "", "　", dPrintData(pRecCount).基準日住所２))
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).本世帯コード)

                    Case "船橋市", "市川市"

                        Str = Str & "','" & SqlText(dJititaiData.市区町村名)
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).基準日住所１)

                        Str = Str & "','" & SqlText(IIf(dPrintData(pRecCount).基準日住所２.Trim = "", "　", dPrintData(pRecCount).基準日住所２))
                        Str = Str & "','"

                    Case Else

                        Str = Str & "','" & SqlText(dJititaiData.市区町村名)
                        Str = Str & "','" & SqlText(dJititaiData.市区町村長氏名)
                        Str = Str & "','" & SqlText(dJititaiData.市区町村長役職)
                        Str = Str & "','"
                End Select

                Str = Str & "','" & SqlText(dPrintData(pRecCount).カスタマーバーコード)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).郵便番号)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).住所1)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).住所2)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).住所3)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).住所4)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).給付額計)
                ' Same per-city reuse of the 申請期限日 column as on the first page of a split
                ' household.
                If dJititaiData.市区町村名 = "佐倉市" Then
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).外国人含む)

                Else
                    Str = Str & "','" & SqlText(dJititaiData.申請期限日)

                End If
                Str = Str & "','" & SqlText(dPrintData(pRecCount).発送日)

                If gSystemMode = 0 Then

                    Str = Str & "','" & SqlText(dPrintData(pRecCount).基準額計)

                    If dJititaiData.市区町村名 = "弘前市" Or dJititaiData.市区町村名 = "上尾市" Then
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).加算対象数)
                    Else
                        Str = Str & "','" & SqlText(dPrintData(pRecCount).加算額計)
                    End If

                End If

                Str = Str & "','" & SqlText(dPrintData(pRecCount).給付対象数)

                For k = 0 To 14
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).氏名(k))
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).カナ氏名(k))
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).続柄(k))
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).生年月日(k))
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).性別(k))
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).給付額(k))
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).年齢(k))
                    If gSystemMode = 0 Then

                        If dJititaiData.市区町村名 = "佐倉市" Then

                            If C日付.TryParse(dPrintData(pRecCount).生年月日(k), wkBirthday) Then
                                If wkBirthday <= d年金基準日 Then
                                    Str = Str & "','"
                                Else
                                    Str = Str & "','" & "*********"

                                End If
                            Else

                                Str = Str & "','" & "*********"
                            End If

                        Else

                            Str = Str & "','" & SqlText(dPrintData(pRecCount).加算対象番号(k).Trim)
                        End If

                        If dJititaiData.市区町村名 = "佐倉市" And dPrintData(pRecCount).被扶養者フラグ(k).Trim <> "" And dPrintData(pRecCount).氏名(k).Trim <> "" Then

                            Str = Str & "','" & "****"

                        ElseIf dJititaiData.市区町村名 = "市川市" Then

                            If dPrintData(pRecCount).課税状況(k).Trim = "0" Then
                                Str = Str & "','" & "未申告"
                            ElseIf dPrintData(pRecCount).課税状況(k).Trim = "1" Then

                                Str = Str & "','" & "非課税"
                            ElseIf dPrintData(pRecCount).課税状況(k).Trim = "2" Then

                                Str = Str & "','" & "課税"
                            Else
                                Str = Str & "','" & "*****"
                            End If
                        Else

                            Str = Str & "','" & "　"

                        End If
                    End If
                    If gSystemMode = 1 Then
                    End If
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).個人国籍区分(k))
                Next
                Str = Str & "','" & SqlText(dJititaiData.問合せ先)
                Str = Str & "','" & SqlText(dJititaiData.問合せ先電話)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).送付氏名1)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).送付氏名2)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).送付氏名3)
                Str = Str & "','" & SqlText(dPrintData(pRecCount).住所コード)

                If dJititaiData.市区町村名 = "市川市" And chkFubi.Checked = True Then
                    Str = Str & "','" & dPrintData(pRecCount).審査日時.ToString("yyyyMMdd HHmmssfff")
                End If


                If gSystemMode = 0 Then
                    Str = Str & "','" & "臨時福祉給付金"
                ElseIf gSystemMode = 1 Then
                    Str = Str & "','" & "子育て臨時福祉給付金"
                End If

                If chkFubi.Checked = True Or chkKumi.Checked = True Then
                    Str = Str & "','" & SqlText(dPrintData(pRecCount).不備理由内容)
                Else
                    Str = Str & "','"
                End If

                If RePrint = False Then

                    Str = Str & "','" & dシーケンス情報(dシーケンス情報.GetUpperBound(0)).SNumber & "'"

                Else

                    Str = Str & "','" & SqlText(dPrintData(pRecCount).送付番号) & "'"

                End If

                ' A household that fits on one page is always written as page 1.
                Str = Str & "," & "1"

                Str = Str & ",'" & SqlText(dPrintData(pRecCount).代表者番号) & "'"

                Str = Str & ",'" & SqlText(dPrintData(pRecCount).重複対象) & "'"

                Str = Str & " )"

                On Error GoTo DBError

                gConElect.Execute(Str & ";")

            End If
            ' Capped at Maximum so extra records cannot push Value out of range.
            If job_bar.Value < job_bar.Maximum Then
                job_bar.Value = job_bar.Value + 1
            End If

        Next pRecCount

        ' Reached only after every household's rows were inserted, so the batch commits as a
        ' whole.
        gConElect.CommitTrans()

        CloseDataBase()

        On Error GoTo 0

        Return True

' Reached from the 設定 insert or any error after the loop re-armed the handler. It shows the error
' text, rolls back the open transaction and closes the database, returning False to the caller.
DBError:

        ShowErrorMessageException("印刷情報書込時(MDB)にエラーが発生しました",
                                   ErrorToString(Err.Number), cTitle, MessageBoxIcon.Error)

        gConElect.RollbackTrans()
        CloseDataBase()

        On Error GoTo 0

        Return False

    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal. Nothing is
    ''' returned unchanged, and &amp; treats Nothing as an empty string, so a missing value becomes
    ''' ''. Non-string arguments reach here through implicit conversion under Option Strict Off.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function

End Class
