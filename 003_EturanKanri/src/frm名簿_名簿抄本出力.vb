' Windows form that exports the voter roll, or its extract, for one administrative ward or for all
' wards, as CSV files that the IDirect2 component turns into PDFs in a chosen folder. Clicking the
' PDF button validates the output folder, saves it to the ini file and builds a SQL query from the
' ward combo value. The query result is then streamed row by row into per-ward CSVs with page
' headers, and one Excel template is picked for the PDF. A successful export is then logged
' through C出力記録管理. The remaining members are the ward combo loader, the folder picker, input-check
' handlers and sample CSV writers.
Option Explicit On

Imports iClassLibrary

Public Class frm名簿_名簿抄本出力
	'**********************************************************************************
    '　関数名     :New
    '　処理概要   :コンストラクタ
    '　備　考     :
    '**********************************************************************************
    Friend Sub New()

		' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Used in this file only to quote the ward code before it is concatenated into the WHERE
    ''' clause of SQL名簿データ検索.
    ''' </summary>
    Private m管理 As New C管理ベース()

    '戻るボタンで戻ってきた時の処理を制御するためのタイミングフラグ
    Friend Is検索 As Boolean = True
    Friend 名簿登録日 As String = "" '登録日を記録
    Friend 選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳
    Friend 選択Index As Integer = -1

    '編集中の列
    Private Enum col As Integer
        簿冊 = 0
        カナ氏名 = 1
        性別
        生年月日
        世帯コード
        現住所
        属性
        異動日
        異動先住所
    End Enum

#Region "Form_Evne"

    '名簿情報をわたすオブジェクト
    Private mobj選挙人台帳管理 As C選挙人台帳管理

    ''' <summary>
    ''' Fills the ward combo first, then pre-fills the output folder from the ini key PDF/PdfFolder,
    ''' which cmdPDF出力_Click writes back on each export.
    ''' </summary>
    Private Sub frm名簿データ参照_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        'アイテムをクリア
        Me.cbo行政区.Items.Clear()
        '行政区の設定
        行政区コンボ設定()


        Dim str出力先 As String = String.Empty
        Call gobjIni情報.取得("PDF", "PdfFolder", str出力先)
        Me.txtファイル出力先.Text = str出力先

    End Sub

    ''' <summary>
    ''' Builds the ward list from item-name category "23". A user whose ユーザー区分2 is "0" gets an extra
    ''' first entry with key "0" and no key filter, so every ward is listed. Any other user has the
    ''' lookup filtered by their own ward key, and no "0" entry is added.
    ''' </summary>
    Private Sub 行政区コンボ設定()
        '行政区コンボの設定
        Dim lstAdd As New System.Collections.Generic.List(Of C項目名管理.st項目名)()
        Dim st As C項目名管理.st項目名
        Dim strKey1 As String = ""
        If gobjユーザー.ユーザー区分2 = "0" Then
            '全市＝0
            st.キー１ = "0"
            st.翻訳１ = "全市"
            lstAdd.Add(st)
        Else
            strKey1 = gobjユーザー.ユーザー区分2
        End If
        ' 項目名データ取得 leaves SelectedIndex at -1, so selecting index 0 here is what gives the combo
        ' an initial value; on a lookup failure the combo stays unselected.
        If Me.項目名データ取得("", "23", "", strKey1, Me.cbo行政区, lstAdd) Then
            '最初に値を設定
            Me.cbo行政区.SelectedIndex = 0
        End If

    End Sub

#End Region

#Region "Control_Evne"

    Private Sub cmd戻る_Click(sender As System.Object, e As System.EventArgs) Handles cmd戻る.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns True only when the folder text is non-blank and names an existing directory. The box
    ''' is reset to the normal colour first, so a warning colour never lingers from an earlier
    ''' failed check. Because of the ElseIf, at most one message is produced, and focus moves to the
    ''' box on failure.
    ''' </summary>
    Private Function 入力チェック(ByRef strメッセージ As String) As Boolean
        '入力チェック処理
        Dim blnRtn As Boolean = True
        strメッセージ = ""

        With Me.txtファイル出力先
            .BackColor = Me.正常背景色
            If .Text.Trim.Length = 0 Then
                .BackColor = Me.警告背景色
                blnRtn = False
                strメッセージ = "PDFファイルを出力するフォルダを入力してください。" & vbCrLf
                .Focus()
            ElseIf My.Computer.FileSystem.DirectoryExists(.Text) = False Then
                .BackColor = Me.警告背景色
                blnRtn = False
                strメッセージ = "入力されたフォルダは存在しません。" & vbCrLf
                .Focus()
            End If
        End With

        Return blnRtn
    End Function

    ''' <summary>
    ''' Export flow: validate, persist the folder, read the ward key, then run the query and PDF
    ''' export through 名簿データ表示 with ledger DB number 1.
    ''' </summary>
    Private Sub cmdPDF出力_Click(sender As System.Object, e As System.EventArgs) Handles cmdPDF出力.Click
        Dim blnイベントキャンセル As Boolean = False

        '************************************
        '入力データのチェック
        '************************************
        Dim strメッセージ As String = ""
        ' The value here is True when the input passed, so the False branch is the one that warns
        ' and stops.
        blnイベントキャンセル = Me.入力チェック(strメッセージ)
        If blnイベントキャンセル = False Then
            メッセージ表示_警告(strメッセージ, "")
            Exit Sub
        End If

        Dim strPDF出力先 As String
        '出力先設定出力
        blnイベントキャンセル = gobjIni情報.出力("PDF", "PdfFolder", Me.txtファイル出力先.Text)
        ' With no ward selected the click does nothing and shows no message.
        If Me.cbo行政区.SelectedValue Is Nothing Then Exit Sub
        ' SelectedValue is the item key, for example "0" for the all-wards entry, which SQL名簿データ検索
        ' treats as no ward filter.
        strPDF出力先 = Me.cbo行政区.SelectedValue.ToString
        blnイベントキャンセル = 名簿データ表示(1, strPDF出力先, Me.txtファイル出力先.Text, Me.opt帳票_選挙人名簿.Checked, Me.opt名簿区分_通常選挙.Checked)

    End Sub
    ''' <summary>
    ''' Walks the query result, which must be sorted by ward, polling district, page and line, and
    ''' writes one CSV per ward. A header/footer block is written whenever the page number changes
    ''' or 20 detail rows have passed on the same page. Detail columns depend on isMeibo. The Excel
    ''' template is chosen from isMeibo and is通常選挙, and CreatePDF writes to the output folder.
    ''' Exceptions are not caught here, so they reach the caller's Catch after Finally disposes
    ''' objPDF.
    ''' </summary>
    Private Function PDF出力(ByVal isMeibo As Boolean, ByVal is通常選挙 As Boolean, ByVal obj抽出 As C抄本抽出, ByVal w帳票名 As String, ByVal str出力先フォルダ As String) As Boolean
        Dim w As String
        Dim ib As Integer
        Dim flgFirst As Integer

        '初期化
        Dim objPDF As New IDirect2
        ' Both paths are relative to the executable folder, so the iDirect2 folder and its 作成
        ' subfolder must sit beside the application.
        objPDF.PathIDirect2 = System.IO.Path.Combine(Application.StartupPath, "iDirect2")
        objPDF.PathToCreateCsv = System.IO.Path.Combine(Application.StartupPath, "iDirect2\作成")
        Try

        Dim strCsvファイル As String
        Dim lstカラム As New List(Of String)
        Dim strExcelファイル As String
        Dim flgヘッダー出力 As Boolean
        Dim int前行政区 As String = String.Empty
        Dim int前頁番号 As String
        Dim flg頁終了 As Boolean
        Dim flg新規ファイル As Boolean

        Dim G1 As String = String.Empty
        Dim G2 As String
        Dim flg頁改行処理 As Boolean
        Dim G3 As String

        int前頁番号 = String.Empty
        flg頁改行処理 = False
        flg新規ファイル = False
        G2 = ""
        Dim G4 As String = ""
        Dim ii As Integer = 0
        Dim G5 As String = ""
        Dim stG1 As mdl2019.st異動情報
        Dim G6 As String
        Dim G7 As String
        Do While Not obj抽出.EOF
            If (ii Mod 2000) = 0 Then
                G5 = G5 & Now.ToString & " " & ii.ToString & " 行目表示 " & vbCrLf
            End If

            ' A change of d_ku closes the current CSV and opens a new one. This groups wards
            ' correctly only because the query orders by d_ku first.
            If int前行政区 <> obj抽出.FieldValue("d_ku") Then
                int前行政区 = obj抽出.FieldValue("d_ku")

                ' An unassigned String compares equal to "" in VB, so on the first ward there is
                ' nothing to close and CloseCsv is skipped.
                If strCsvファイル <> "" Then
                    objPDF.CloseCsv()
                End If
                ' File name is report name, underscore, ward name, for example 帳票名 "選挙人名簿" with
                ' ward name X gives "選挙人名簿_X.csv".
                strCsvファイル = w帳票名 & "_" & obj抽出.FieldValue("行政区名") & ".csv"
                objPDF.OpenCsv(strCsvファイル)
                ib = 0
                flg新規ファイル = True
            Else
                flg新規ファイル = False
            End If
            ' ib counts rows on the current page. It restarts at 0 for a new file and is
            ' incremented to 1 here, so a new ward's first row hits the Mod 20 = 1 header test
            ' even if its page number equals the previous ward's last page.
            ib = ib + 1

            ' int前頁番号 is not reset when the ward changes, so the page test alone would miss a new
            ' ward that starts on the same page number. The ib reset above covers that case.
            If int前頁番号 <> obj抽出.FieldValue("d_pj") Then
                int前頁番号 = obj抽出.FieldValue("d_pj")
                flgヘッダー出力 = True
                ib = 1 'Ｍ計算時に都合が良いため１からスタートにしている
            Else
                ' Repeats the header every 20 rows within one page number: ib 1 header, 2 to 20
                ' none, 21 header, 41 header, and so on.
                If ib Mod 20 = 1 Then
                    flgヘッダー出力 = True
                Else
                    flgヘッダー出力 = False
                End If
            End If


            If flgヘッダー出力 = True Then
                lstカラム.Clear()
                If isMeibo Then
                    lstカラム.Add(obj抽出.FieldValue("行政区名"))
                    lstカラム.Add(obj抽出.FieldValue("投票区名"))
                    lstカラム.Add(CInt(int前頁番号).ToString)
                Else
                    lstカラム.Add(obj抽出.FieldValue("行政区名"))
                    lstカラム.Add(obj抽出.FieldValue("d_tou"))   '投票区コード
                    lstカラム.Add(obj抽出.FieldValue("投票区名"))
                    lstカラム.Add(obj抽出.FieldValue("公称町名"))
                    lstカラム.Add(obj抽出.FieldValue("公称町カナ"))
                    lstカラム.Add(CInt(int前頁番号).ToString)
                End If
                ' The second argument is False only for the first header of a newly opened CSV and
                ' True for every later header in the same file.
                objPDF.OutputCsvHeaderFooter(lstカラム, flg新規ファイル = False)
            End If

            lstカラム.Clear()
            ' Roll layout: line number, district code and name, kana and kanji names, sex, birth
            ' date, two address lines, two dates, move-out text and destination, a fixed-text note
            ' column, a blank column, attribute, another date, and the seal image path.
            If isMeibo Then
                G1 = "W"
                lstカラム.Add(CInt(obj抽出.FieldValue("d_gyo")).ToString)
                lstカラム.Add(obj抽出.FieldValue("d_tou"))
                lstカラム.Add(obj抽出.FieldValue("投票区名"))
                lstカラム.Add(obj抽出.FieldValue("d_kana"))
                lstカラム.Add(obj抽出.FieldValue("d_kanji"))
                lstカラム.Add(obj抽出.FieldValue("性別名"))
                lstカラム.Add(mdl2019.DateFormatKanji1(obj抽出.FieldValue("d_bday"), False))
                lstカラム.Add(obj抽出.FieldValue("d_gad1"))
                lstカラム.Add(obj抽出.FieldValue("d_gad2"))
                lstカラム.Add(mdl2019.DateFormatKanji1(obj抽出.FieldValue("d_ymday1"), False))
                lstカラム.Add(mdl2019.DateFormatKanji1(obj抽出.FieldValue("d_inday"), False))
                Dim str異動事由 As String = ""
                Dim str異動先 As String = ""
                ' When the move-out reason is present, the column shows "転出", plus the converted
                ' move-out date when that date is non-empty.
                stG1 = mdl2019.異動情報_転出(obj抽出)
                If stG1.str異動事由 <> "" Then
                    str異動事由 = "転出"
                    If stG1.str異動日 <> "" Then
                        str異動事由 = str異動事由 & " " & mdl2019.DateFormatKanji1(stG1.str異動日, False)
                    End If
                    ' For reason code "13" the destination column gets a fixed prefecture name
                    ' instead of the looked-up prefecture name.
                    If stG1.str異動事由 = "13" Then
                        str異動先 = "福岡県"
                    Else
                        str異動先 = stG1.str異動先都道府県名
                    End If
                End If
                lstカラム.Add(str異動事由)
                lstカラム.Add(str異動先)
                ' When d_sjiu1 is "21" this column gets the literal "11条"; otherwise it is blank.
                ' The str異動事由 variable is reused for it.
                If obj抽出.FieldValue("d_sjiu1") = "21" Then
                    str異動事由 = "11条"
                Else
                    str異動事由 = ""
                End If

                lstカラム.Add(str異動事由)
                lstカラム.Add("")
                ' An attribute code of "1" prints blank; any other code prints the joined
                ' attribute name. IIf evaluates both branches, so 属性名 is read either way.
                G6 = IIf(obj抽出.FieldValue("d_zok") = "1", "", obj抽出.FieldValue("属性名")).ToString
                lstカラム.Add(G6)
                lstカラム.Add(mdl2019.DateFormatKanji1(obj抽出.FieldValue("d_ymday2"), False))
                ' Seal image path is built from the current ward code, for example ward "01" gives
                ' iDirect2\作成\公印\mark01.jpg under the application folder.
                str異動事由 = IO.Path.Combine(Application.StartupPath, "iDirect2\作成\公印\mark" & int前行政区 & ".jpg")
                lstカラム.Add(str異動事由)
            Else
                ' Extract layout: line number, a "表示" marker column, five blank columns, names,
                ' sex, birth date, a "*" marker, move date, reason name, attribute, destination,
                ' and two address lines.
                lstカラム.Add(CInt(obj抽出.FieldValue("d_gyo")).ToString)
                G7 = IIf(obj抽出.FieldValue("d_zok") = "1", "", obj抽出.FieldValue("属性名")).ToString
                Dim st異動情報 As mdl2019.st異動情報
                ' Only the single highest-priority move record chosen by 最優先異動情報 is printed.
                st異動情報 = mdl2019.最優先異動情報(obj抽出)
                Dim G5_wk住変異動日 As String = String.Empty
                Dim G5_wk住変異動事由名 As String = String.Empty
                Dim G5_新住所処理 As String = String.Empty
                If st異動情報.str異動事由 <> "" Then
                    G5_wk住変異動事由名 = st異動情報.str異動事由名
                    ' Only reasons 11, 12 and 13 fill the date and the destination. Reason 22 prints
                    ' nothing; every other reason prints just the reason name taken above.
                    Select Case st異動情報.str異動事由
                        Case "11", "12", "13"
                            '転入異動
                            G5_wk住変異動日 = icom_Win.Day_Conv(st異動情報.str異動日, "G.")
                            ' The municipality code is compared with "48000"; codes at or above it
                            ' print the literal "国外" instead of the joined municipality name.
                            If obj抽出.FieldValue("d_mjcd") >= "48000" Then
                                G5_新住所処理 = "国外"
                            Else
                                G5_新住所処理 = obj抽出.FieldValue("異動先自治体名")
                            End If

                        Case "22"
                            st異動情報.str異動事由 = ""
                            G5_wk住変異動事由名 = ""

                    End Select
                End If

                ' The marker column reads "表示" when any of the move date, reason name, destination
                ' or attribute text is non-empty. A reason "22" row with no attribute therefore
                ' stays blank.
                G3 = IIf(G5_wk住変異動日 & G5_wk住変異動事由名 & G5_新住所処理 & G7 <> "", "表示", "").ToString
                lstカラム.Add(G3)
                ' Five empty columns keep the following fields at the column positions the
                ' template expects.
                For ia As Integer = 1 To 5
                    lstカラム.Add("")
                Next

                lstカラム.Add(obj抽出.FieldValue("d_kana"))
                lstカラム.Add(obj抽出.FieldValue("d_kanji"))
                lstカラム.Add(obj抽出.FieldValue("性別名"))

                ' The birth date is converted with the "G." format by Day_Conv, then passed
                ' through DateFormatSpace with "." as the separator.
                G3 = mdl2019.DateFormatSpace(icom_Win.Day_Conv(obj抽出.FieldValue("d_bday"), "G."), ".")
                lstカラム.Add(G3)
                ' A relationship code of "02" prints "*"; every other code prints blank.
                G3 = IIf(obj抽出.FieldValue("d_zokugaracd") = "02", "*", "").ToString
                lstカラム.Add(G3)

                lstカラム.Add(G5_wk住変異動日)
                lstカラム.Add(G5_wk住変異動事由名)
                lstカラム.Add(G7)
                lstカラム.Add(G5_新住所処理)

                lstカラム.Add(obj抽出.FieldValue("d_gad1"))
                lstカラム.Add(obj抽出.FieldValue("d_gad2"))
            End If

            objPDF.OutputCsvDetail(lstカラム, False)

            ' Advancing the cursor is what ends the loop at EOF; without it the same row would be
            ' written forever.
            obj抽出.MoveNext()
        Loop

        ' Closes the last ward's CSV, which the loop never closes itself.
        objPDF.CloseCsv()

        'Excelを生成
        strExcelファイル = String.Empty
        ' The template name is a base chosen by isMeibo, with "T" appended when is通常選挙 is False
        ' and then ".xlsx". The four combinations give four template files under iDirect2\設計.
        If isMeibo = True Then
            strExcelファイル = "設計_TELLEREN_定時"
        Else
            strExcelファイル = "設計_TELLEREN_選挙"
        End If

        If is通常選挙 = False Then
            strExcelファイル = strExcelファイル & "T"
        End If

        strExcelファイル = strExcelファイル & ".xlsx"
        w = IO.Path.Combine(Application.StartupPath, "iDirect2\設計\" & strExcelファイル)

        objPDF.CreatePDF(w, str出力先フォルダ)

        Return True
        Finally
            objPDF.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Builds the report name and SQL, runs the query with a wait cursor, and calls PDF出力 if the
    ''' query succeeds. After a successful export it logs the output. It returns PDF出力's result, or
    ''' False if the query fails or an exception is caught. Every path restores the default cursor
    ''' and shows exactly one message, except a successful query followed by a False from PDF出力,
    ''' which shows nothing.
    ''' </summary>
    Private Function 名簿データ表示(ByVal int台帳ＤＢ番号 As Integer, ByVal str行政区コード As String, ByVal str出力先フォルダ As String, ByVal isMeibo As Boolean, ByVal is通常選挙 As Boolean) As Boolean
        Dim blnRtn As Boolean = False
        Dim blnエラー As Boolean = False

        Dim objデータ抽出 As New C抄本抽出

        Dim strSQL As String = ""
        Dim strエラー As String = ""
        Dim euser As New C選挙人台帳管理()

        '台帳DB名の取得 
        Dim str台帳ＤＢ名 As String

        ' The ledger DB name is read through C選挙人台帳管理's default indexed property using the number
        ' passed in, which is 1 from the button.
        str台帳ＤＢ名 = euser(int台帳ＤＢ番号)

        '帳票名を設定
        Dim str帳票名 As String
        str帳票名 = ""
        ' The report name combines two choices, for example is通常選挙 True with isMeibo False gives
        ' "選挙人名簿抄本". The name prefixes every CSV file and the error message.
        str帳票名 = IIf(is通常選挙, "選挙人", "投票人").ToString
        str帳票名 = str帳票名 & IIf(isMeibo, "名簿", "名簿抄本").ToString

        Dim str履歴 As String = ""
        Dim lastP As New C選挙人台帳管理.st選挙人台帳

        objデータ抽出 = New C抄本抽出
        Try
            objデータ抽出 = New C抄本抽出
            strSQL = SQL名簿データ検索(str台帳ＤＢ名, str行政区コード, is通常選挙)
            Me.Cursor = Cursors.WaitCursor
            If Not objデータ抽出.データ検索(strSQL, "", False) Then
                Me.Cursor = Cursors.Default
                strエラー = str帳票名 & "データの取得でエラーが発生しました。"
                strエラー = メッセージ編集(strエラー, objデータ抽出.エラー内容)

                メッセージ表示_エラー(strエラー, "")
            Else
                ' The export log is written only when PDF出力 returned True, so a failed export
                ' leaves no record.
                blnRtn = PDF出力(isMeibo, is通常選挙, objデータ抽出, str帳票名, str出力先フォルダ)
                ' 出力記録登録 returns True when the record was saved. This variable is therefore True
                ' on success, and that selects the information message below.
                If blnRtn Then blnエラー = 出力記録登録(enmProcess.ＰＤＦ出力, objデータ抽出, str履歴)

                Me.Cursor = Cursors.Default
                If (blnRtn) Then
                    strエラー = "ＰＤＦ出力が完了しました。"
                    ' When logging fails, the message still reports the PDF as complete, then adds
                    ' the logging error and the detail text returned through str履歴.
                    If blnエラー Then
                        メッセージ表示_情報(strエラー, "")
                    Else
                        strエラー = strエラー & vbCrLf
                        strエラー = strエラー & vbCrLf & "出力記録の登録でエラーが発生しました。"
                        strエラー = strエラー & vbCrLf & "(" & str履歴 & ")"
                        メッセージ表示_エラー(strエラー, "")
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any exception from the query, CSV writing or PDF creation lands here. The cursor is
            ' restored and only ex.Message is shown, and the method returns the value blnRtn held
            ' at that point.
            Me.Cursor = Cursors.Default
            メッセージ表示_エラー(ex.Message, "")
        End Try

        Return blnRtn

    End Function

    ''' <summary>
    ''' Records one output event with this screen's name, the process code and the query text that
    ''' produced the data. The 申請 fields are blank. Returns the result of 登録; on failure the error
    ''' text is passed back through wエラー.
    ''' </summary>
    Private Function 出力記録登録(ByVal pProcess As enmProcess, ByVal w抽出 As C抄本抽出, ByRef wエラー As String) As Boolean
        Dim rtn As Boolean

        Dim t As String
        t = ""
        Dim obj As New C出力記録管理()
        Dim st出力 As New C出力記録管理.st出力記録

        st出力.申請日 = ""
        st出力.申請連番 = ""
        st出力.出力画面名 = "名簿・名簿抄本出力"
        ' Format "d" gives the enum's numeric value as text rather than its member name.
        st出力.出力処理CD = pProcess.ToString("d")

        st出力.抽出クエリ = w抽出.抽出クエリ


        rtn = obj.登録(st出力)

        If rtn = False Then
            wエラー = obj.エラー内容
        End If

        Return rtn

    End Function

    ''' <summary>
    ''' Builds the extract query over the ledger table with code-to-name lookups. The ORDER BY is
    ''' what PDF出力 relies on for its ward, page and header breaks. The SELECT aliases are the field
    ''' names PDF出力 and the move-info helpers read.
    ''' </summary>
    Friend Function SQL名簿データ検索(ByVal str台帳ＤＢ名 As String, ByVal str行政区コード As String, ByVal is通常選挙 As Boolean) As String
        Dim int列 As Integer
        Dim strSQL As String = ""

        int列 = 0

        Dim str代行事前受付期間 As String = ""

        ' The table name is the DB name with a suffix chosen by is通常選挙, so the two election types
        ' read different tables.
        str代行事前受付期間 = IIf(is通常選挙, "E_SENDAI", "E_TOUDAI").ToString

        '** 出力項目を設定
        strSQL = strSQL & "SELECT"
        strSQL = strSQL & " d.*"
        strSQL = strSQL & ",s.c_data as 性別名"
        strSQL = strSQL & ",z.c_data as 属性名"
        strSQL = strSQL & ",t.c_data as 続柄名"
        strSQL = strSQL & ",g.c_data as 行政区名"
        strSQL = strSQL & ",tou.c_data as 投票区名"
        strSQL = strSQL & ",c.c_data as 公称町名"
        strSQL = strSQL & ",c.c_sdata as 公称町カナ"
        strSQL = strSQL & ",j1.c_data as 転出異動事由名"
        strSQL = strSQL & ",j2.c_data as 選管異動事由１名"
        strSQL = strSQL & ",j3.c_data as 選管異動事由２名"
        strSQL = strSQL & ",j4.c_data as 住基異動事由名"
        strSQL = strSQL & ",j1.c_sb1 as 転出異動事由優先順"
        strSQL = strSQL & ",j2.c_sb1 as 選管異動事由１優先順"
        strSQL = strSQL & ",j3.c_sb1 as 選管異動事由２優先順"
        strSQL = strSQL & ",j4.c_sb1 as 住基異動事由優先順"

        strSQL = strSQL & ",k.h2 as 異動先自治体名"
        strSQL = strSQL & ",k.h7 as 異動先都道府県名"
        strSQL = strSQL & " FROM " & str台帳ＤＢ名 & str代行事前受付期間 & " AS d"
        ' LEFT JOINs keep a voter row even when a code has no matching lookup entry; the joined
        ' name then comes back null.
        strSQL = strSQL & " LEFT JOIN vSENCOM_性別 as s ON d.d_sex = s.c_key"

        strSQL = strSQL & " LEFT JOIN vSENCOM_選挙人属性 as z ON d.d_zok = z.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_続柄 as t ON d.d_zokugaracd = t.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_異動事由 as j1 ON d.d_outjiu = j1.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_異動事由 as j2 ON d.d_sjiu1 = j2.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_異動事由 as j3 ON d.d_sjiu2 = j3.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_異動事由 as j4 ON d.d_jjiu = j4.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_行政区 as g ON d.d_ku = g.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_町丁目 as c ON d.d_maticd = c.c_key"
        strSQL = strSQL & " LEFT JOIN vSENCOM_投票区 as tou ON d.d_tou = tou.c_key"
        ' The municipality lookup joins on d_mjcd, the same code that PDF出力 compares with "48000".
        strSQL = strSQL & " LEFT JOIN KEN_add2 as k ON d.d_mjcd = k.h1"
        ' Rows with a blank polling district are always excluded.
        strSQL = strSQL & " WHERE d_tou <> ''"
        ' Key "0" (the all-wards entry) only excludes blank wards; any other key restricts to that
        ' ward.
        If str行政区コード <> "0" Then
            strSQL = strSQL & " AND d_ku = " & m管理.SqlString(str行政区コード)
        Else
            strSQL = strSQL & " AND d_ku <> ''"
        End If

        strSQL = strSQL & " ORDER BY d_ku, d_tou, d_pj, d_gyo"

        Return strSQL

    End Function
    ''' <summary>
    ''' Alternative export through C選挙人台帳管理 rather than SQL. It reads records until 台帳検索データ取得
    ''' returns True, writes one CSV per change of 区コード with a header when the page number Mod 20
    ''' equals 1, and builds the PDF from fixed absolute paths.
    ''' </summary>
    Private Function 名簿データ表示＿(ByVal int台帳ＤＢ番号 As Integer, ByVal str行政区コード As String, ByVal str出力先フォルダ As String) As Boolean
        Dim blnRtn As Boolean = False

        With mobj選挙人台帳管理
            If Not .台帳データ検索_名簿(int台帳ＤＢ番号, str行政区コード) Then
                Dim strエラー As String = "名簿データの取得でエラーが発生しました。"
                strエラー = メッセージ編集(strエラー, .エラー内容)

                メッセージ表示_エラー(strエラー, "")
            Else
                blnRtn = True

                Dim obj選挙人台帳 As New C選挙人台帳管理.st選挙人台帳
                Dim int表示 As Integer = 0
                Dim s区コード As String = ""
                Dim int頁番号 As Integer
                Dim strCsvファイル As String
                Dim strLog As String = ""
                Dim objPDF As New IDirect2
                objPDF.PathIDirect2 = IO.Path.Combine(Application.StartupPath, "iDirect2")
                objPDF.PathToCreateCsv = IO.Path.Combine(Application.StartupPath, "iDirect2\作成")
                ' The loop continues while the fetch returns False, so True from 台帳検索データ取得 is what
                ' ends it.
                Do While Not .台帳検索データ取得(obj選挙人台帳, True)
                    If (int表示 Mod 2000) = 0 Then
                        strLog = strLog & Now.ToString & " " & int表示.ToString & " 行目表示 " & vbCrLf
                    End If
                    '改ファイルの処理
                    If s区コード <> obj選挙人台帳.区コード Then
                        ' As in PDF出力, the unassigned file name equals "" on the first record, so
                        ' nothing is closed then.
                        If strCsvファイル <> "" Then
                            objPDF.CloseCsv()
                        End If
                        strCsvファイル = "選挙人名簿" & obj選挙人台帳.区名 & ".csv"
                        objPDF.OpenCsv(strCsvファイル)
                    End If

                    If (int頁番号 Mod 20) = 1 Then
                        Dim lstカラム As New List(Of String)

                        'ヘッダーを設定
                        lstカラム.Add("タイトル")
                        lstカラム.Add(obj選挙人台帳.区名)
                        lstカラム.Add(obj選挙人台帳.投票区名 & "投票区")
                        lstカラム.Add(obj選挙人台帳.頁番号)

                        ' The second argument is False only when int頁番号 is 1.
                        objPDF.OutputCsvHeaderFooter(lstカラム, int頁番号 <> 1)
                    End If

                    '詳細を設定
                    Dim lstカラム2 As New List(Of String)

                    lstカラム2.Add(obj選挙人台帳.行番号)
                    lstカラム2.Add(obj選挙人台帳.投票区)
                    lstカラム2.Add(obj選挙人台帳.投票区名)
                    lstカラム2.Add(obj選挙人台帳.カナ氏名)
                    lstカラム2.Add(obj選挙人台帳.漢字氏名)
                    lstカラム2.Add(obj選挙人台帳.性別名)
                    lstカラム2.Add(icom_Win.Day_Conv(obj選挙人台帳.生年月日, "W")) '生年月日
                    lstカラム2.Add(obj選挙人台帳.現住所１)
                    lstカラム2.Add(obj選挙人台帳.現住所２)

                    lstカラム2.Add(obj選挙人台帳.簿冊番号)
                    lstカラム2.Add(obj選挙人台帳.世帯コード)
                    lstカラム2.Add(obj選挙人台帳.続柄名)
                    lstカラム2.Add(obj選挙人台帳.異動先住所１)
                    lstカラム2.Add(obj選挙人台帳.異動先住所２)
                    lstカラム2.Add(obj選挙人台帳.住基異動日)
                    lstカラム2.Add(obj選挙人台帳.住基異動事由)
                    lstカラム2.Add(obj選挙人台帳.個人番号)
                    lstカラム2.Add(obj選挙人台帳.属性)
                    lstカラム2.Add(obj選挙人台帳.頁番号)


                    objPDF.OutputCsvDetail(lstカラム2, False)
                Loop

                objPDF.CloseCsv()

                'Excelを生成
                objPDF.CreatePDF("C:\Pdf作成\iDirect2\設計\設計_閲覧.xlsx", "C:\Pdf作成")
            End If
        End With

        Return blnRtn
    End Function

    ''' <summary>
    ''' Currently only advances the row position by two per record; the other locals are declared
    ''' but not used.
    ''' </summary>
    Private Sub 一件表示(ByVal str名簿登録日 As String, ByRef intRow As Integer, ByRef obj選挙人台帳 As C選挙人台帳管理.st選挙人台帳)
        Dim s年齢 As String = ""
        Dim s選挙_投票区名 As String = ""

        Dim str表示頁 As String = ""
        Dim str生年月日 As String
        str生年月日 = ""

        intRow = intRow + 2
    End Sub

    ''' <summary>
    ''' Calls 一件表示 for each array element in order, so intRow ends at twice the element count, for
    ''' example 3 records give 6.
    ''' </summary>
    Private Sub 名簿表示(ByVal str名簿登録日 As String, ByRef obj選挙人台帳配列() As C選挙人台帳管理.st選挙人台帳)
        Dim intRow As Integer = 0
        Dim i As Integer

        For i = 0 To obj選挙人台帳配列.GetLength(0) - 1
            一件表示(str名簿登録日, intRow, obj選挙人台帳配列(i))
        Next

    End Sub

    ''' <summary>
    ''' Swallows any keystroke that 数字フィールド入力チェック rejects, so the character never reaches the text
    ''' box.
    ''' </summary>
    Private Sub txt開始行_KeyPress(sender As Object, e As KeyPressEventArgs)
        '数字チェック
        If 数字フィールド入力チェック(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Blank input is accepted. Non-blank text that To半角整数値 rejects shows a warning and cancels
    ''' validation, which keeps focus in the box.
    ''' </summary>
    Private Sub 数値フィールド_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        '数字チェック
        With DirectCast(sender, System.Windows.Forms.TextBox)
            If .Text.Trim.Length <> 0 Then
                If To半角整数値(.Text) = False Then
                    メッセージ表示_警告("数字を入力してください。", "")
                    e.Cancel = True
                End If
            End If
        End With

    End Sub

#Region "For Test User to Excel"

    ''' <summary>
    ''' Writes a fixed sample: one CSV with a header, two detail rows, a second header and one more
    ''' detail row, then an empty second CSV. It then creates a PDF from absolute paths. The Using
    ''' block disposes objPDF even when an error is reported.
    ''' </summary>
    Private Sub 使用例()
        Try
            Using objPDF As New IDirect2

                objPDF.PathIDirect2 = IO.Path.Combine(Application.StartupPath, "iDirect2")
                objPDF.PathToCreateCsv = "C:\Pdf作成2019\aaa"

                'CSV初期化
                objPDF.OpenCsv("選挙人名簿閲覧001.CSV")

                Dim lstカラム As New List(Of String)

                'ヘッダーを設定
                lstカラム.Add("町丁名です")
                lstカラム.Add("行政区です")
                lstカラム.Add("執行日です")
                lstカラム.Add("選挙名です")
                lstカラム.Add("投票区です")
                lstカラム.Add("簿冊です")
                lstカラム.Add("頁です")
                lstカラム.Add("頁番号１")
                objPDF.OutputCsvHeaderFooter(lstカラム, False)
                lstカラム.Clear()

                '詳細を設定
                lstカラム.Add("住所１－１です")
                lstカラム.Add("方書です")

                lstカラム.Add("投票区です")
                lstカラム.Add("簿冊です")
                lstカラム.Add("カナです")
                lstカラム.Add("氏名です")
                lstカラム.Add("性別です")
                lstカラム.Add("生年月日です")
                lstカラム.Add("年齢です")

                lstカラム.Add("世帯コードです")
                lstカラム.Add("続柄です")
                lstカラム.Add("異動先住所１です")
                lstカラム.Add("異動先住所２です")
                lstカラム.Add("異動日です")
                lstカラム.Add("異動事由です")
                lstカラム.Add("個人番号です")
                lstカラム.Add("属性です")
                lstカラム.Add("頁です")
                lstカラム.Add("行です")

                objPDF.OutputCsvDetail(lstカラム, False)
                lstカラム.Clear()
                '詳細を設定
                lstカラム.Add("住所１－２です")
                lstカラム.Add("方書です")

                lstカラム.Add("投票区です")
                lstカラム.Add("簿冊です")
                lstカラム.Add("カナです")
                lstカラム.Add("氏名です")
                lstカラム.Add("性別です")
                lstカラム.Add("生年月日です")
                lstカラム.Add("年齢です")

                lstカラム.Add("世帯コードです")
                lstカラム.Add("続柄です")
                lstカラム.Add("異動先住所１です")
                lstカラム.Add("異動先住所２です")
                lstカラム.Add("異動日です")
                lstカラム.Add("異動事由です")
                lstカラム.Add("個人番号です")
                lstカラム.Add("属性です")
                lstカラム.Add("頁です")
                lstカラム.Add("行です")

                objPDF.OutputCsvDetail(lstカラム, False)
                lstカラム.Clear()

                lstカラム.Add("町丁名です")
                lstカラム.Add("行政区です")
                lstカラム.Add("執行日です")
                lstカラム.Add("選挙名です")
                lstカラム.Add("投票区です")
                lstカラム.Add("簿冊です")
                lstカラム.Add("頁です")
                lstカラム.Add("頁番号２")


                ' True here marks this as a later header in the same file, matching how PDF出力
                ' passes True for every header after a file's first.
                objPDF.OutputCsvHeaderFooter(lstカラム, True)
                lstカラム.Clear()

                '詳細を設定
                lstカラム.Add("住所２－１です")
                lstカラム.Add("方書です")
                lstカラム.Add("投票区です")
                lstカラム.Add("簿冊です")
                lstカラム.Add("カナです")
                lstカラム.Add("氏名です")
                lstカラム.Add("性別です")
                lstカラム.Add("生年月日です")
                lstカラム.Add("年齢です")
                lstカラム.Add("世帯コードです")
                lstカラム.Add("続柄です")
                lstカラム.Add("異動先住所１です")
                lstカラム.Add("異動先住所２です")
                lstカラム.Add("異動日です")
                lstカラム.Add("異動事由です")
                lstカラム.Add("個人番号です")
                lstカラム.Add("属性です")
                lstカラム.Add("頁です")
                lstカラム.Add("行です")

                objPDF.OutputCsvDetail(lstカラム, False)


                'CSV初期化
                objPDF.CloseCsv()
                objPDF.OpenCsv("選挙人名簿抄本002.CSV")
                objPDF.CloseCsv()

                'Excelを生成
                objPDF.CreatePDF("C:\Pdf作成2019\iDirect2\設計\設計_閲覧.xlsx", "C:\Pdf作成2019")

            End Using

        Catch ex As Exception

            ' The message text comes from Err.Description, which the runtime fills from the caught
            ' exception.
            System.Diagnostics.Debug.WriteLine(Err.Description)
            Dim strMessage As String = "IDirect2の実行でエラーが発生しました。"
            strMessage = strMessage & vbCrLf & Err.Description
            メッセージ表示_エラー(strMessage, "")

        End Try

    End Sub

    ''' <summary>
    ''' Sample export over a row range: int開始行 and int件数 select the records. A running counter
    ''' drives a header every 20 records, and age is computed from the roll date.
    ''' </summary>
    Private Sub Test1(ByVal int台帳ＤＢ番号 As Integer, ByVal str名簿登録日 As String, ByVal int開始行 As Integer, ByVal int件数 As Integer)

        Dim obj選挙人台帳 As New C選挙人台帳管理.st選挙人台帳

        With mobj選挙人台帳管理
            If Not .台帳データ検索(int台帳ＤＢ番号, int開始行, int件数) Then
                Dim strエラー As String = "名簿データの取得でエラーが発生しました。"
                strエラー = メッセージ編集(strエラー, .エラー内容)

                メッセージ表示_エラー(strエラー, "")
            Else

                Dim objPDF As New IDirect2
                objPDF.PathIDirect2 = "C:\Pdf作成\iDirect2"
                objPDF.PathToCreateCsv = "C:\Pdf作成\iDirect2\作成"

                'CSVを生成
                'CSV初期化
                objPDF.OpenCsv("選挙人名簿閲覧001.CSV")

                Dim lstカラム As New List(Of String)
                Dim s年齢 As String = ""
                Dim s生年月日 As String = ""
                Dim s選挙名 As String = ""
                Dim s投票区名 As String = ""
                Dim int頁番号 As Integer
                Do While Not .台帳検索データ取得(obj選挙人台帳, False)

                    int頁番号 = int頁番号 + 1

                    If (int頁番号 Mod 20) = 1 Then
                        lstカラム.Clear()

                        'ヘッダーを設定
                        lstカラム.Add(obj選挙人台帳.町丁字名) '町丁名
                        lstカラム.Add("行政区です")
                        lstカラム.Add("執行日です")
                        lstカラム.Add("選挙名です")
                        lstカラム.Add(obj選挙人台帳.投票区)
                        lstカラム.Add(obj選挙人台帳.簿冊番号)
                        lstカラム.Add(obj選挙人台帳.頁番号)
                        ' The header's last column is the sheet number derived from the counter,
                        ' for example record 21 gives (20 \ 20) + 1 = 2.
                        lstカラム.Add(((int頁番号 - 1) \ 20 + 1).ToString)

                        objPDF.OutputCsvHeaderFooter(lstカラム, int頁番号 <> 1)
                    End If
                    lstカラム.Clear()

                    '詳細を設定
                    lstカラム.Add(obj選挙人台帳.現住所１)
                    lstカラム.Add(obj選挙人台帳.現住所２)

                    lstカラム.Add(obj選挙人台帳.投票区)
                    lstカラム.Add(obj選挙人台帳.簿冊番号)
                    lstカラム.Add(obj選挙人台帳.カナ氏名)
                    lstカラム.Add(obj選挙人台帳.漢字氏名)
                    lstカラム.Add(obj選挙人台帳.性別名)
                    lstカラム.Add(obj選挙人台帳.生年月日)

                    ' Birth date is reformatted from yyyyMMdd to yyyy/MM/dd before the age
                    ' calculation, for example "19800105" becomes "1980/01/05".
                    s生年月日 = C日付.日付変換(obj選挙人台帳.生年月日, "yyyyMMdd", "yyyy/MM/dd")

                    lstカラム.Add(年齢計算(str名簿登録日, s生年月日).ToString)

                    lstカラム.Add(obj選挙人台帳.世帯コード)
                    lstカラム.Add(obj選挙人台帳.続柄名)
                    lstカラム.Add(obj選挙人台帳.異動先住所１)
                    lstカラム.Add(obj選挙人台帳.異動先住所２)
                    lstカラム.Add(obj選挙人台帳.住基異動日)
                    lstカラム.Add(obj選挙人台帳.住基異動事由)
                    lstカラム.Add(obj選挙人台帳.個人番号)
                    lstカラム.Add(obj選挙人台帳.属性)
                    lstカラム.Add(obj選挙人台帳.頁番号)
                    lstカラム.Add(obj選挙人台帳.行番号)


                    objPDF.OutputCsvDetail(lstカラム, False)
                Loop

                objPDF.CloseCsv()

                'Excelを生成
                objPDF.CreatePDF("C:\Pdf作成\iDirect2\設計\設計_閲覧.xlsx", "C:\Pdf作成")

            End If

        End With

    End Sub
    Private Sub Test2(ByVal int台帳ＤＢ番号 As Integer, ByVal str名簿登録日 As String, ByVal int開始行 As Integer, ByVal int件数 As Integer)
        Dim str台帳ＤＢ名 As String

    End Sub
#End Region


#End Region

#Region "Control以外"
    ''' <summary>
    ''' Loads item names for the category and key filter and fills objCBO. Entries in lstAdd come
    ''' first, each item showing "key：name" with the key as its value. Returns False and shows an
    ''' error if the lookup fails, leaving the combo untouched. On success the selection is cleared,
    ''' so the caller must pick an index.
    ''' </summary>
    Private Function 項目名データ取得( _
                ByVal str台帳ＤＢ名 As String,
                ByVal str管理区分 As String,
                ByVal str管理区分詳細 As String,
                ByVal strKey1 As String,
                ByRef objCBO As System.Windows.Forms.ComboBox, Optional ByVal lstAdd As System.Collections.Generic.List(Of C項目名管理.st項目名) = Nothing) As Boolean

        Dim objItem As New C項目名管理()
        Dim strMsg As String = ""
        Dim blnRtn As Boolean = False

        With objItem
            .対象ＤＢ名 = str台帳ＤＢ名
            If .項目名検索(str管理区分, str管理区分詳細, strKey1, "", "") = False Then
                strMsg = "項目名情報の取得でエラーが発生しました。"
                strMsg = メッセージ編集(strMsg, .エラー内容)

                メッセージ表示_エラー(strMsg, "")
            Else
                blnRtn = True

                Dim lstコンボ As New Cコンボアイテム()
                ' lstAdd is optional; when it is Nothing only the looked-up items are added.
                If IsNothing(lstAdd) = False Then
                    For Each st As C項目名管理.st項目名 In lstAdd
                        lstコンボ.アイテム追加(st.キー１ & "：" & st.翻訳１, st.キー１)
                    Next
                End If
                For i = 0 To .項目名件数 - 1
                    'IFIDコンボに取得した値をセット
                    Dim st As New C項目名管理.st項目名
                    st = .項目名(i)
                    lstコンボ.アイテム追加(st.キー１ & "：" & st.翻訳１, st.キー１)
                Next

                ' BeginUpdate/EndUpdate wrap the refill so the combo repaints once rather than
                ' once per item.
                objCBO.BeginUpdate()
                lstコンボ.コンボ設定(objCBO)
                lstコンボ = Nothing
                objCBO.SelectedIndex = -1
                objCBO.EndUpdate()
            End If
        End With
        Return blnRtn
    End Function

#Region "フォルダー参照"

    ''' <summary>
    ''' Writes the folder text to the same ini key that Load reads.
    ''' </summary>
    Private Sub btnIniSet_Click(sender As System.Object, e As System.EventArgs)
        Dim blnRtn As Boolean
        blnRtn = gobjIni情報.出力("PDF", "PdfFolder", Me.txtファイル出力先.Text)
    End Sub

    ''' <summary>
    ''' Reads the ini key PDF/PdfFolder, passing the text box's Text as the target argument.
    ''' </summary>
    Private Sub btnIniGet_Click(sender As System.Object, e As System.EventArgs)
        Dim blnRtn As Boolean
        blnRtn = gobjIni情報.取得("PDF", "PdfFolder", Me.txtファイル出力先.Text)
    End Sub

    Private Sub frm名簿データ参照_Click(sender As Object, e As System.EventArgs) Handles MyBase.Click

    End Sub

    ''' <summary>
    ''' Shows a folder dialog that opens at strフォルダ when that directory exists, otherwise at My
    ''' Documents. Only on OK is the chosen path written back and True returned; a cancel leaves
    ''' strフォルダ unchanged.
    ''' </summary>
    Private Function フォルダ参照(ByRef strフォルダ As String, Optional strメッセージ As String = "フォルダを指定してください。") As Boolean
        'フォルダーの参照
        Dim blnRtn As Boolean = False

        Using objFolderDialog As New FolderBrowserDialog
            With objFolderDialog
                .Description = strメッセージ
                .RootFolder = Environment.SpecialFolder.Desktop

                If My.Computer.FileSystem.DirectoryExists(strフォルダ) = True Then
                    .SelectedPath = strフォルダ
                Else
                    .SelectedPath = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
                .ShowNewFolderButton = True

                If .ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    strフォルダ = .SelectedPath
                    blnRtn = True
                End If
            End With
        End Using

        Return blnRtn

    End Function

    Private Sub cmd参照_Click(sender As System.Object, e As System.EventArgs) Handles cmd参照.Click
        Dim blnRtn As Boolean
        ' Text is a property passed ByRef, so VB copies it in and writes it back after the call.
        ' The text box therefore shows the chosen folder after OK and keeps its old value after
        ' Cancel.
        blnRtn = フォルダ参照(Me.txtファイル出力先.Text, "PDFファイルを保存するフォルダを指定してください。")


    End Sub

#End Region

#End Region
End Class
