' Turns per-person benefit rows into printable decision notices. MakePrintDataMeisai folds the
' rows of dKyuufuData, grouped by consecutive payment number, into one dPrintData record per
' payment. Each record carries the representative's address, account and sort key, plus up to
' fifteen household member slots. SetPrintData then rebuilds a working Access database from a
' template copy and writes one settings row and one 交付通知書 row per record, so MakePrintDataMeisai
' must run first. Many branches test dJititaiData.市区町村名, so formatting differs by municipality.
Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース


    ''' <summary>
    ''' Walks dKyuufuData once and opens a new dPrintData record whenever 支給番号 changes, so rows of
    ''' one payment must be adjacent; a number that reappears later opens a second record. The row
    ''' whose 個人番号 equals 代表者番号 supplies the mailing and account fields, and each row that passes
    ''' the inclusion rules fills the next member slot. Any exception ends the whole loop and is
    ''' reported through the Catch.
    ''' </summary>
    Private Sub MakePrintDataMeisai()
        Dim wScount As Long, ppi As Integer
        Dim n1 As Integer
        Dim wCount As Integer
        Dim wind As Integer
        Dim i As Integer
        Dim oldshiharainum As Long, oldZ番 As Long, oldK番 As Long
        Dim shiharainum As Long
        ' wtmp is the next free member slot in the open record, and it doubles as the household
        ' count for 船橋市.
        Dim wtmp As Integer
        Dim shokyo As Integer
        Dim n世帯人数 As Integer

        ' wCount counts closed records that never received a sort key, shown as 代表不明 in the
        ' progress message.
        wCount = 0

        'レコード数準備 
        ReDim dPrintData(0 To UBound(dKyuufuData))

        '==================================================
        ' 出力用データ　構造体変数へ入れる =============================================
        wind = -1

        ' -1 makes the first row open record 0, as long as no payment number is -1.
        oldshiharainum = -1
        n世帯人数 = 0
        Try
            For i = 0 To UBound(dKyuufuData)
                shiharainum = dKyuufuData(i).支給番号
                oldZ番 = dKyuufuData(i).代表者番号
                oldK番 = dKyuufuData(i).個人番号
                shokyo = dKyuufuData(i).給付額区分
                If oldshiharainum <> shiharainum Then
                    wind = wind + 1
                    oldshiharainum = shiharainum
                    ' dPrintData was preallocated to the input size, and each ReDim Preserve to
                    ' wind trims it, so after the loop it holds one element per group; 10 rows in
                    ' 3 groups leave indices 0 to 2.
                    ReDim Preserve dPrintData(wind)
                    ' Each record gets fifteen slots, 0 to 14; a group with more included people
                    ' indexes past 14, and the exception ends the loop through the Catch.
                    ReDim Preserve dPrintData(wind).氏名(14)
                    ReDim Preserve dPrintData(wind).氏名カナ(14)
                    ReDim Preserve dPrintData(wind).生年月日(14)
                    ReDim Preserve dPrintData(wind).続柄コード(14)
                    ReDim Preserve dPrintData(wind).続柄名(14)
                    ReDim Preserve dPrintData(wind).給付額区分(14)
                    ReDim Preserve dPrintData(wind).辞退フラグ(14)
                    ReDim Preserve dPrintData(wind).消除フラグ(14)
                    ReDim Preserve dPrintData(wind).給付額(14)
                    ReDim Preserve dPrintData(wind).加算対象番号(14)
                    ReDim Preserve dPrintData(wind).個人番号(14)
                    ' Blanks every slot so unused ones print as empty text or zero.
                    For ppi = 0 To 14
                        dPrintData(wind).氏名(ppi) = ""
                        dPrintData(wind).氏名カナ(ppi) = ""
                        dPrintData(wind).生年月日(ppi) = ""
                        dPrintData(wind).続柄コード(ppi) = ""
                        dPrintData(wind).続柄名(ppi) = ""
                        dPrintData(wind).給付額区分(ppi) = 0
                        dPrintData(wind).辞退フラグ(ppi) = 0
                        dPrintData(wind).消除フラグ(ppi) = 0
                        dPrintData(wind).給付額(ppi) = ""
                        dPrintData(wind).加算対象番号(ppi) = ""
                        dPrintData(wind).個人番号(ppi) = ""
                    Next

                    dPrintData(wind).発送日 = C日付.和暦変換(d発送日, "gy年M月d日")

                    dPrintData(wind).加算額計 = "0"

                    ' wtmp starts at 1 so slot 0 stays reserved for the representative even when
                    ' members come first; it drops to 0 later if the representative is left out.
                    wScount = 0
                    wtmp = 1

                    ' Checks the record just closed: its ソート is set only from a representative
                    ' row, so Nothing means that payment had none. The i > 0 guard avoids reading
                    ' index -1 on the first record.
                    If i > 0 Then
                        If dPrintData(wind - 1).ソート Is Nothing Then
                            wCount = wCount + 1
                        End If
                    End If
                End If
                If oldK番 = oldZ番 Then
                    dPrintData(wind).代表者番号 = dKyuufuData(i).代表者番号
                    dPrintData(wind).バーコード = dKyuufuData(i).バーコード
                    dPrintData(wind).本世帯コード = dKyuufuData(i).本世帯コード
                    dPrintData(wind).国籍区分 = dKyuufuData(i).国籍区分
                    dPrintData(wind).世帯コード = dKyuufuData(i).世帯コード

                    dPrintData(wind).市内外 = dKyuufuData(i).市内外

                    ' For "新座市" a non-blank street address passes through RepChouNo before the
                    ' barcode is built, and a blank one leaves cb住所1 unset.
                    If dJititaiData.市区町村名 = "新座市" Then
                        If Not String.IsNullOrEmpty(dKyuufuData(i).住所１.Trim) Then
                            dPrintData(wind).cb住所1 = RepChouNo(dKyuufuData(i).住所１)
                        End If
                    Else
                        dPrintData(wind).cb住所1 = dKyuufuData(i).住所１
                    End If
                    ' With a postal code, the customer barcode is built from the postal code,
                    ' cb住所1 and 住所２. Without one, the record is marked 市内外 = 1, so SetPrintData
                    ' numbers it in the 400000 range, and the barcode becomes a single space.
                    If dKyuufuData(i).郵便番号.Trim <> "" Then
                        dPrintData(wind).カスタマーバーコード = mdlACPrin.CBar処理(dKyuufuData(i).郵便番号, dPrintData(wind).cb住所1, "　" & dKyuufuData(i).住所２)
                    Else
                        dPrintData(wind).市内外 = 1
                        dPrintData(wind).カスタマーバーコード = " "
                    End If

                    dPrintData(wind).郵便番号 = dKyuufuData(i).郵便番号
                    If Len(dKyuufuData(i).住所１) > 40 Then
                        dPrintData(wind).住所1 = dKyuufuData(i).住所１.Substring(0, 20)
                        dPrintData(wind).住所2 = dKyuufuData(i).住所１.Substring(20, 20)
                        dPrintData(wind).住所3 = dKyuufuData(i).住所１.Substring(40)
                        If Len(dKyuufuData(i).住所２) > 20 Then
                            dPrintData(wind).住所4 = dKyuufuData(i).住所２.Substring(0, 20)
                        Else
                            dPrintData(wind).住所4 = dKyuufuData(i).住所２
                        End If
                    Else
                        If Len(dKyuufuData(i).住所１) > 20 Then
                            dPrintData(wind).住所1 = dKyuufuData(i).住所１.Substring(0, 20)
                            dPrintData(wind).住所2 = dKyuufuData(i).住所１.Substring(20)
                        Else
                            dPrintData(wind).住所1 = dKyuufuData(i).住所１
                        End If
                        If Len(dKyuufuData(i).住所２) > 20 Then
                            dPrintData(wind).住所3 = dKyuufuData(i).住所２.Substring(0, 20)
                            dPrintData(wind).住所4 = dKyuufuData(i).住所２.Substring(20)
                        Else
                            dPrintData(wind).住所3 = dKyuufuData(i).住所２
                        End If
                    End If

                    ' Inserts a hyphen after the third digit, so "1234567" becomes "123-4567";
                    ' shorter codes stay as they are, and characters past the seventh are dropped.
                    If dPrintData(wind).郵便番号.Length >= 7 Then
                        dPrintData(wind).郵便番号 = dPrintData(wind).郵便番号.Substring(0, 3) & "-" & dPrintData(wind).郵便番号.Substring(3, 4)
                    End If

                    ' Applies the same 20-character split to the addressee name and clears the
                    ' lines it doesn't use.
                    If Len(dKyuufuData(i).氏名) > 40 Then
                        dPrintData(wind).送付氏名1 = dKyuufuData(i).氏名.Substring(0, 20)
                        dPrintData(wind).送付氏名2 = dKyuufuData(i).氏名.Substring(20, 20)
                        dPrintData(wind).送付氏名3 = dKyuufuData(i).氏名.Substring(40)
                    ElseIf Len(dKyuufuData(i).氏名) > 20 Then
                        dPrintData(wind).送付氏名1 = dKyuufuData(i).氏名.Substring(0, 20)
                        dPrintData(wind).送付氏名2 = dKyuufuData(i).氏名.Substring(20)
                        dPrintData(wind).送付氏名3 = ""
                    Else
                        dPrintData(wind).送付氏名1 = dKyuufuData(i).氏名
                        dPrintData(wind).送付氏名2 = ""
                        dPrintData(wind).送付氏名3 = ""
                    End If

                    ' 1234567 becomes "1,234,567円", and zero becomes "0円".
                    dPrintData(wind).給付額計 = Format(dKyuufuData(i).給付額計, "#,###,##0") & "円"

                    dPrintData(wind).口座名義人 = dKyuufuData(i).口座名義人カナ

                    '2016/7/21  八潮市は7文字にする
                    If dJititaiData.市区町村名 = "八潮市" Then
                        ' Val reads the leading number and the format pads it to seven digits, so
                        ' "12345" becomes "0012345".
                        dPrintData(wind).口座番号 = Val(dKyuufuData(i).口座番号).ToString("0000000")
                    Else
                        dPrintData(wind).口座番号 = dKyuufuData(i).口座番号
                    End If

                    ' Code 0 maps to 普通 with type "1", 1 to 当座 with "2", and any other value to 貯蓄
                    ' with "4"; 支給方法区分 2 then forces the type code to "1".
                    If dKyuufuData(i).口座種類コード = 0 Then
                        dPrintData(wind).口座種目 = "普通"
                        dPrintData(wind).口座種別コード = "1"
                    ElseIf dKyuufuData(i).口座種類コード = 1 Then
                        dPrintData(wind).口座種目 = "当座"
                        dPrintData(wind).口座種別コード = "2"
                    Else
                        dPrintData(wind).口座種目 = "貯蓄"
                        dPrintData(wind).口座種別コード = "4"
                    End If

                    If dKyuufuData(i).支給方法区分 = 2 Then dPrintData(wind).口座種別コード = "1"
                    dPrintData(wind).審査日 = dKyuufuData(i).審査日

                    ' With optType1_1 checked, the scheduled date comes from Furikomibi when its
                    ' frame is visible and from the data otherwise; with it unchecked, 振込み日 is
                    ' used.
                    If optType1_1.Checked Then
                        If fram振込予定日.Visible Then
                            dPrintData(wind).振込予定日 = C日付.和暦変換(Furikomibi, "gy年M月d日")
                        Else
                            dPrintData(wind).振込予定日 = dKyuufuData(i).振込予定日
                        End If
                    Else
                        dPrintData(wind).振込予定日 = dKyuufuData(i).振込み日
                    End If

                    dPrintData(wind).給付区分 = dKyuufuData(i).支給方法区分

                    ' 金融機関名 is set here only for two municipalities when optType1 or optType4 is
                    ' checked. SetPrintData prints it for every municipality except "上尾市", which
                    ' gets 銀行名.
                    If dJititaiData.市区町村名 = "富士宮市" Then
                        If optType1.Checked Or optType4.Checked Then
                            dPrintData(wind).金融機関名 = dKyuufuData(i).金融機関名 + "　" + dKyuufuData(i).支店名
                        End If
                    End If

                    dPrintData(wind).銀行名 = dKyuufuData(i).金融機関名
                    dPrintData(wind).支店名 = dKyuufuData(i).支店名
                    dPrintData(wind).金融機関コード = dKyuufuData(i).金融機関コード
                    If dJititaiData.市区町村名 = "佐倉市" Then
                        If optType1.Checked Or optType4.Checked Then
                            dPrintData(wind).金融機関名 = dKyuufuData(i).金融機関名 + "　" + dKyuufuData(i).支店名
                            ' For institution code "9900", blank bank names are filled with a
                            ' fixed name.
                            If dKyuufuData(i).金融機関コード = "9900" Then
                                If dPrintData(wind).銀行名.Trim = "" Then dPrintData(wind).銀行名 = "ゆうちょ銀行"
                                If dPrintData(wind).金融機関名.Trim = "" Then dPrintData(wind).金融機関名 = "ゆうちょ銀行"
                            End If
                        End If
                    End If
                    dPrintData(wind).支店コード = dKyuufuData(i).支店コード

                    dPrintData(wind).CSV住所１ = dKyuufuData(i).住所１
                    dPrintData(wind).CSV住所２ = dKyuufuData(i).住所２
                    dPrintData(wind).CSV送付氏名 = dKyuufuData(i).氏名
                    dPrintData(wind).住所コード = dKyuufuData(i).住所コード

                    Select Case dJititaiData.市区町村名
                        Case "佐倉市", "富士宮市"
                            dPrintData(wind).基準日住所１ = dKyuufuData(i).基準日住所１
                            dPrintData(wind).基準日住所２ = dKyuufuData(i).基準日住所２
                    End Select
                    ' The 佐倉市 sort key is a one-digit prefix plus the trimmed address code, so
                    ' records order first by prefix and then by code. Codes starting "12212" take
                    ' 0, other "12" codes 2, "48" codes 4 and the rest 3; when 給付区分 is "3" these
                    ' become 1, 5, 7 and 6. The trimmed code needs at least five characters, or
                    ' Substring throws.
                    If dJititaiData.市区町村名 = "佐倉市" Then
                        If Not String.IsNullOrEmpty(dPrintData(wind).住所コード.Trim) Then
                            If dPrintData(wind).住所コード.Trim.Substring(0, 5) = "12212" Then
                                If dPrintData(wind).給付区分 = "3" Then
                                    dPrintData(wind).ソート = "1" & dPrintData(wind).住所コード.Trim
                                Else
                                    dPrintData(wind).ソート = "0" & dPrintData(wind).住所コード.Trim
                                End If
                            Else
                                Select Case dPrintData(wind).住所コード.Trim.Substring(0, 2)
                                    Case "12"
                                        If dPrintData(wind).給付区分 = "3" Then
                                            dPrintData(wind).ソート = "5" & dPrintData(wind).住所コード.Trim
                                        Else
                                            dPrintData(wind).ソート = "2" & dPrintData(wind).住所コード.Trim
                                        End If
                                    Case "48"
                                        If dPrintData(wind).給付区分 = "3" Then
                                            dPrintData(wind).ソート = "7" & dPrintData(wind).住所コード.Trim
                                        Else
                                            dPrintData(wind).ソート = "4" & dPrintData(wind).住所コード.Trim
                                        End If
                                    Case Else
                                        If dPrintData(wind).給付区分 = "3" Then
                                            dPrintData(wind).ソート = "6" & dPrintData(wind).住所コード.Trim
                                        Else
                                            dPrintData(wind).ソート = "3" & dPrintData(wind).住所コード.Trim
                                        End If
                                End Select
                            End If
                        Else
                            ' Records with no address code get prefix 4 or 7 followed by nines, so
                            ' as strings they sort after most real codes in that prefix group.
                            If dPrintData(wind).給付区分 = "3" Then
                                dPrintData(wind).ソート = "799999999999"
                            Else
                                dPrintData(wind).ソート = "499999999999"
                            End If
                        End If
                        ' For this institution code, the branch code goes into 支店名 as full-width
                        ' digits, padded to three when shorter, so "8" becomes "００８"; SetPrintData
                        ' writes 支店名 at the 記号番号 position.
                        If dPrintData(wind).金融機関コード = "9900" Then
                            If dKyuufuData(i).支店コード.Trim.Length < 3 Then
                                dPrintData(wind).支店名 = StrConv(Val(dKyuufuData(i).支店コード).ToString("000"), VbStrConv.Wide)
                            Else
                                dPrintData(wind).支店名 = StrConv(dKyuufuData(i).支店コード, VbStrConv.Wide)
                            End If
                        End If
                    Else
                        ' Other municipalities sort by the hyphenated postal code.
                        dPrintData(wind).ソート = dPrintData(wind).郵便番号
                    End If

                    ' The listed municipalities always copy the representative to slot 0 and jump
                    ' past COPY世帯, which would otherwise reset n1. Elsewhere, the representative
                    ' is copied only when its 給付額区分 is 1 or 2; otherwise n1 = -1 skips the copy,
                    ' and wtmp = 0 lets the first member take slot 0.
                    Select Case dJititaiData.市区町村名
                        Case "佐倉市", "新座市", "富士宮市", "船橋市", "弘前市"
                            n1 = 0
                            GoTo COPY代表者
                        Case Else
                            If shokyo = 1 Or shokyo = 2 Then
                                n1 = 0
                            Else
                                n1 = -1
                                wtmp = 0
                            End If
                    End Select
                Else
                    ' Member rows are always copied for the listed municipalities. Elsewhere, they
                    ' are copied for 給付額区分 1 or 2 or when chk1_5 is checked; any other row jumps
                    ' to COPY印刷済, skipping both the copy and the slot increment, so included
                    ' members fill consecutive slots.
                    Select Case dJititaiData.市区町村名
                        Case "佐倉市", "新座市", "富士宮市", "船橋市", "弘前市"
                            GoTo COPY世帯
                        Case Else
                            If shokyo = 1 Or shokyo = 2 Or chk1_5.Checked = True Then
                                GoTo COPY世帯
                            Else
                                GoTo COPY印刷済
                            End If
                    End Select
COPY世帯:
                    n1 = wtmp
                End If

COPY代表者:
                If n1 > -1 Then
                    dPrintData(wind).氏名(n1) = dKyuufuData(i).氏名
                    dPrintData(wind).氏名カナ(n1) = dKyuufuData(i).氏名カナ
                    dPrintData(wind).生年月日(n1) = dKyuufuData(i).生年月日
                    dPrintData(wind).続柄コード(n1) = dKyuufuData(i).続柄コード
                    dPrintData(wind).続柄名(n1) = dKyuufuData(i).続柄名
                    dPrintData(wind).給付額区分(n1) = dKyuufuData(i).給付額区分
                    dPrintData(wind).辞退フラグ(n1) = dKyuufuData(i).辞退フラグ
                    dPrintData(wind).消除フラグ(n1) = dKyuufuData(i).消除フラグ
                    ' 給付額 holds a category name looked up in 給付金区分Info by shokyo, so shokyo must
                    ' be a valid index there.
                    dPrintData(wind).給付額(n1) = 給付金区分Info(shokyo).区分名称
                    dPrintData(wind).加算対象番号(n1) = dKyuufuData(i).加算対象番号
                    dPrintData(wind).個人番号(n1) = dKyuufuData(i).個人番号

                    ' In mode 0, each copied person with 給付額区分 2 and no decline adds 5000, so two
                    ' such people give "10000"; wScount restarts at zero for each record.
                    If gSystemMode = 0 Then
                        If dKyuufuData(i).給付額区分 = 2 And dKyuufuData(i).辞退フラグ = 0 Then
                            wScount = wScount + 5000
                            dPrintData(wind).加算額計 = wScount.ToString
                        End If
                    End If
                End If

                ' Only non-representative rows advance the slot, so the representative never uses
                ' more than slot 0.
                If oldK番 <> oldZ番 Then
                    wtmp = wtmp + 1
                End If

                ' After the increment, wtmp counts the representative plus the copied members, so
                ' a representative and two members leave 3. It is rewritten on each row, so the
                ' last row of the group sets the final value.
                If dJititaiData.市区町村名 = "船橋市" Then
                    dPrintData(wind).世帯人数 = wtmp
                End If

COPY印刷済:
                ' DoEvents lets the label repaint during a long loop.
                job_msg.Text = "出力データ格納中(" & i & "件 代表不明 " & wCount & "件)..."
                Application.DoEvents()

            Next
        Catch ex As Exception
            ' wind points at the record being built when the exception happened.
            Me.ShowErrorMessageException(ex.Message & "(バーコード:" & dPrintData(wind).バーコード & ")", String.Empty, "出力データ格納明細", MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads dPrintData into a fresh database for the report and returns False when opening the
    ''' database or any insert fails; pFlg and pPrint are stored only in the settings row.
    ''' </summary>
    Private Function SetPrintData(ByVal pFlg As String, ByVal pPrint As String) As Boolean

        ' wMDB persists between calls, so the template location is resolved once; a 給付金印刷.org
        ' under custom wins over the one beside the executable.
        If String.IsNullOrEmpty(wMDB) Then

            'EXE直下に置いたテンプレートMDBをコピーする
            Dim ad As String = ""
            ad = Dir(My.Application.Info.DirectoryPath & "\custom\給付金印刷.org")
            If ad <> "" Then
                wMDB = My.Application.Info.DirectoryPath & "\custom\給付金印刷"
            Else
                wMDB = My.Application.Info.DirectoryPath & "\給付金印刷"
            End If

        End If


        '   使用ファイル名確認
        If Dir(wMDB & ".mdb", FileAttribute.Normal) <> "" Then
            ' Deleting the old working copy before FileCopy means every run starts from the
            ' template's contents.
            Kill(wMDB & ".mdb")
        End If
        'ファイルコピー
        FileCopy(wMDB & ".org", wMDB & ".mdb")

        '   データベースOPEN
        If OpenDataBase() = False Then
            ' If the database fails to open, the method returns before anything is inserted.
            Return False
        End If

        Dim sSet As String

        '出力条件設定
        sSet = ""
        sSet = sSet & "INSERT INTO 設定 (Set1,Set2,Set3)"
        ' One settings row holds pFlg, pPrint and mFontName, each escaped for quoting.
        sSet = sSet & " VALUES ( '" & EscapeSqlText(pFlg) & "','" & EscapeSqlText(pPrint) & "','" & EscapeSqlText(mFontName) & "')"

        ' The settings insert commits in its own transaction, and a failure jumps to SQLError.
        gConElect.BeginTrans()
        On Error GoTo SQLError
        gConElect.Execute(sSet & ";")
        gConElect.CommitTrans()

        On Error GoTo 0
        ' One transaction spans all notice rows, so a failure rolls every row back.
        gConElect.BeginTrans()

        Dim wSet(5) As Integer
        ' Numbering counters: records with 市内外 0 count up from 100001 and all others from 400001,
        ' so two in-area records and one other give 100001, 100002 and 400001.
        wSet(0) = 100000
        wSet(3) = 400000

        job_bar.Value = 0
        job_msg.Text = "出力データ作成中..."
        Application.DoEvents()
        ' Maximum is the upper bound, one less than the record count, so the increment guard below
        ' keeps Value in range.
        job_bar.Maximum = UBound(dPrintData)

        For c As Long = 0 To UBound(dPrintData)

            Dim dno As Integer

            If dPrintData(c).市内外 = 0 Then
                wSet(0) = wSet(0) + 1
                dno = wSet(0)
            Else
                wSet(3) = wSet(3) + 1
                dno = wSet(3)
            End If

            sSet = ""
            sSet = sSet & "INSERT INTO 交付通知書 (バーコード,照会番号,市区町村名,市区町村長名,"
            sSet = sSet & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,発送日,審査日,"
            sSet = sSet & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,"
            sSet = sSet & "振込予定日,振込み日,金融機関名,口座種目,口座番号,口座名義人,記号番号,給付金タイトル)"
            ' Values match the column list by position, so dno fills the first listed column and
            ' 支店名 fills 記号番号; keep both lists in the same order when editing.
            sSet = sSet & " VALUES ( '" & dno
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).バーコード)
            sSet = sSet & "','" & EscapeSqlText(dJititaiData.市区町村名)
            sSet = sSet & "','" & EscapeSqlText(dJititaiData.市区町村長氏名)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).カスタマーバーコード)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).郵便番号)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).住所1)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).住所2)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).住所3)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).住所4)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).給付額計)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).発送日)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).審査日)
            sSet = sSet & "','" & EscapeSqlText(dJititaiData.問合せ先)
            sSet = sSet & "','" & EscapeSqlText(dJititaiData.問合せ先電話)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).送付氏名1)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).送付氏名2)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).送付氏名3)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).振込予定日)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).振込み日)
            If dJititaiData.市区町村名 = "上尾市" Then
                sSet = sSet & "','" & EscapeSqlText(dPrintData(c).銀行名)
            Else
                sSet = sSet & "','" & EscapeSqlText(dPrintData(c).金融機関名)
            End If
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).口座種目)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).口座番号)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).口座名義人)
            sSet = sSet & "','" & EscapeSqlText(dPrintData(c).支店名)
            ' The title text depends on gSystemMode: mode 0 and mode 1 each have their own, and
            ' any other mode leaves it empty.
            If gSystemMode = 0 Then
                sSet = sSet & "','臨時福祉給付金"
            ElseIf gSystemMode = 1 Then
                sSet = sSet & "','子育て世帯臨時特例給付金"
            Else
                sSet = sSet & "','"
            End If
            sSet = sSet & "' )"

            ' Each insert is covered by the error jump, which is switched off again before the
            ' progress update.
            On Error GoTo SQLError
            gConElect.Execute(sSet & ";")
            On Error GoTo 0

            If job_bar.Value < job_bar.Maximum Then
                job_bar.Value = job_bar.Value + 1
            End If
        Next c

        ' Commits only after every record is inserted, then closes the database.
        gConElect.CommitTrans()
        CloseDataBase()

        On Error GoTo 0
        Return True

SQLError:
        ' Reached from either insert; it rolls back the open transaction, closes the database and
        ' reports failure.
        ShowErrorMessageException("印刷情報設定時(MDB)にエラーが発生しました", ErrorToString(Err.Number), cTitle, MessageBoxIcon.Error)
        gConElect.RollbackTrans()
        CloseDataBase()
        On Error GoTo 0
        Return False

    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a single-quoted SQL literal, so "it's"
    ''' becomes "it''s".
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
