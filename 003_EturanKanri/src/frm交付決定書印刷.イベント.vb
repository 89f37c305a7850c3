' Prints or exports grant decision notices. Load reads a font name, the benefit-category table,
' municipality details and the server time, and it switches to single-recipient panels when pバーコード
' is set. The preview, print and test buttons each set the flags dPMode, dRePrint and dTest and
' then call Print. Print checks the inputs, fixes the layout (dレイアウト) and payment kind (d支給), and
' loads rows with GetPrintData, GetPrintDataMeisai or GetPrintData2. It then builds and sorts
' dPrintData and sends it to CSV, PDF data or a report run through ExecProc. Unless dTest is set,
' it finishes by marking records as issued through SetDate.
Option Strict Off
Option Explicit On

Partial Public Class frm交付決定書印刷

    Inherits frm受付系画面ベース

    ''' <summary>
    ''' When this is non-empty, Load shows the single-recipient panels. Print then skips the period
    ''' and benefit-checkbox checks and sets those controls from p国籍区分 and p支給区分 instead.
    ''' FormClosing clears it.
    ''' </summary>
    Public pバーコード As String
    Public p国籍区分 As String
    ''' <summary>
    ''' Print reads this as 1 to 3. A value of 3 forces layout 1, skips the transfer-date check and
    ''' hides the transfer-date frame in Load.
    ''' </summary>
    Public p支給区分 As Integer
    Public p支給番号 As String
    ''' <summary>
    ''' Load reuses this one recordset for all three of its queries, one after another.
    ''' </summary>
    Protected mobjRecordSet As ADODB.Recordset '//2017/04/07

    ''' <summary>
    ''' Parsed from txt振込予定日 in Print and required to be later than Now at the moment of the check.
    ''' </summary>
    Private Furikomibi As Date '振込予定日
    ''' <summary>
    ''' Parsed only when the decision-date frame is visible and its text is not blank, so a blank
    ''' entry leaves the previous value in place.
    ''' </summary>
    Private Ketteibi As Date '決定日'//2023/04/26

    Const cTitle As String = "交付通知書印刷"
    ''' <summary>
    ''' Print passes this to ExecProc with ".mdb" appended, as the base name of the report database.
    ''' </summary>
    Dim wMDB As String

    ''' <summary>
    ''' Load sets this from every row of the municipality query, so the value from the last row is
    ''' the one kept; a null gives Date.MinValue.
    ''' </summary>
    Dim dServerNow As Date 'サーバー日時
    ''' <summary>
    ''' When True, Print skips all input checks and loads data from pKyuufuData(0) through
    ''' GetPrintData2. It is reset to False on closing.
    ''' </summary>
    Public pMode As Boolean

    ''' <summary>
    ''' Filled by Load in キー１ order; it starts as an empty array so that a query with no rows leaves
    ''' it empty.
    ''' </summary>
    Private 給付金区分Info() As s給付金区分

    '印刷データ
    Dim dPrintData() As PRINT_DATA
    Dim dJititaiData As JITITAI_DATA
    Dim d発送日 As Date
    Dim d開始日 As Date
    Dim d終了日 As Date
    ''' <summary>
    ''' 0 selects the transfer-notice templates and 1 the decision-notice templates; optType3, p支給区分
    ''' 3 and pMode all force 1.
    ''' </summary>
    Dim dレイアウト As Integer
    ''' <summary>
    ''' 0 for the transfer option and 2 for the cash option; in single-recipient mode it is p支給区分
    ''' minus one.
    ''' </summary>
    Dim d支給 As Integer

    ''' <summary>
    ''' "1" for preview and test, "0" for actual printing; it is passed unchanged to SetPrintData
    ''' and SetPrintDataMeisai.
    ''' </summary>
    Dim dPMode As String
    Dim dRePrint As Boolean
    ''' <summary>
    ''' When True, Print skips every SetDate call, so test output never marks records as issued.
    ''' </summary>
    Dim dTest As Boolean
    Dim ErrorMSG As String 'エラーメッセージ

    '口座データ一括作成Serviceの呼び出し状態管理
    Private mIsUpdated As Boolean '口座データを書き換えたことがあればTrue

    ''' <summary>
    ''' Gives the configured database name followed by ".dbo.", ready to put in front of a table
    ''' name to qualify it.
    ''' </summary>
    Friend ReadOnly Property 受付ＤＢ物理名() As String
        Get
            Return gobjIni情報.DB_DatabaseU & ".dbo."
        End Get
    End Property

#Region "カレンダーボタンクリック"
    ''' <summary>
    ''' One handler serves all five calendar buttons. The final Else catches the decision-date
    ''' button, so any new button added to Handles would also write to txt支給決定日.
    ''' </summary>
    Private Sub cmdカレンダー_Click(sender As System.Object, e As System.EventArgs) Handles cmdカレンダー開始.Click, cmdカレンダー終了.Click, cmdカレンダー発送日.Click, cmdカレンダー振込予定.Click, cmdカレンダー支給決定.Click

        Dim str日付 As Date
        Dim f As New frmカレンダー
        Dim txt As TextBox

        If CType(sender, Button).Name = cmdカレンダー開始.Name Then
            txt = txt日付開始
        ElseIf CType(sender, Button).Name = cmdカレンダー終了.Name Then
            txt = txt日付終了
        ElseIf CType(sender, Button).Name = cmdカレンダー発送日.Name Then
            txt = txt発送日
        ElseIf CType(sender, Button).Name = cmdカレンダー振込予定.Name Then
            txt = txt振込予定日
        Else
            txt = txt支給決定日
        End If

        With f
            ' If the text cannot be parsed, the calendar opens on its own default date instead of
            ' failing.
            If C日付.TryParse(txt.Text, str日付) Then
                .選択日付 = str日付
            End If

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Written back in the same era format used by Load, so C日付.TryParse in Print can
                ' read it again.
                txt.Text = C日付.和暦変換(.選択日付, "gy年M月d日")
            End If
        End With
        ' The modal dialog is disposed explicitly, because closing a form shown with ShowDialog
        ' does not dispose it.
        f.Dispose()
    End Sub
#End Region

#Region "戻るボタン"
    ''' <summary>
    ''' [戻る]クリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 　画面終了処理を行う。
    ''' </remarks>
    Private Sub cmd戻る_Click(sender As System.Object, e As System.EventArgs) Handles cmd戻る.Click

        Me.Close()

    End Sub
#End Region

#Region "プレビューボタン"
    ''' <summary>
    ''' Unlike print and test, preview leaves dRePrint as it was.
    ''' </summary>
    Private Sub cmdPreview_Click(sender As System.Object, e As System.EventArgs) Handles cmdPreview.Click
        dPMode = "1"
        dTest = False
        Print()
    End Sub
#End Region

#Region "印刷ボタン"
    Private Sub cmdPrint_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrint.Click
        dPMode = "0"
        dRePrint = False
        dTest = False
        Print()
    End Sub
#End Region

#Region "テスト出力ボタン"
    ''' <summary>プレビューと同じ帳票を出すが、発送日・振込予定日は書かない。</summary>
    Private Sub cmdTest_Click(sender As System.Object, e As System.EventArgs) Handles cmdTest.Click
        dPMode = "1"
        dRePrint = False
        dTest = True
        Print()
    End Sub
#End Region

#Region "各コントロール動作"

    ''' <summary>
    ''' Holding Ctrl shows the reprint buttons, and Form_KeyUp hides them again when the Control key
    ''' is released.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.Control = True Then

            cmdRePrint.Visible = True
            cmdRePreview.Visible = True

        End If

    End Sub

    ''' <summary>CSV は印刷もプレビューもしないので、PDF用とプレビューを止め、印刷ボタンを「出力」にする。</summary>
    Private Sub chkCSV_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCSV.CheckedChanged
        ' CSV and PDF exclude each other. Checking one unchecks and disables the other, which also
        ' fires that box's handler and re-enables its buttons.
        chkPDF.Enabled = Not chkCSV.Checked
        If chkCSV.Checked Then chkPDF.Checked = False
        cmdPreview.Enabled = Not chkCSV.Checked
        cmdPrint.Text = If(chkCSV.Checked, "    出力", "    印刷")
    End Sub

    ''' <summary>PDF用は印刷用データを作るだけなので、CSV と印刷を止め、プレビューボタンを「出力」にする。</summary>
    Private Sub chkPDF_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkPDF.CheckedChanged
        chkCSV.Enabled = Not chkPDF.Checked
        If chkPDF.Checked Then chkCSV.Checked = False
        cmdPrint.Enabled = Not chkPDF.Checked
        cmdPreview.Text = If(chkPDF.Checked, "　　出力", "　　ﾌﾟﾚﾋﾞｭｰ")
    End Sub

    ''' <summary>振込の無い通知(現金支給・全員不支給)では、振込予定日の代わりに支給決定日を入れる。</summary>
    Private Sub 支給決定日表示(sender As System.Object, e As System.EventArgs) Handles optType3.CheckedChanged, chk1_5.CheckedChanged
        ' The same handler runs for both controls, so the frame stays visible while either one is
        ' checked.
        fram支給決定日.Visible = optType3.Checked Or chk1_5.Checked
    End Sub

    Private Sub Form_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.ControlKey Then
            cmdRePrint.Visible = False
            cmdRePreview.Visible = False
        End If


    End Sub
#End Region

#Region "各フォーム動作"
    Private Sub frm交付決定書印刷_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        pMode = False
        pバーコード = ""
        p支給番号 = ""

    End Sub

    ''' <summary>
    ''' The steps run in this order: template setup, default dates, then three queries. A failed
    ''' query closes the form and stops the rest.
    ''' </summary>
    Private Sub frm交付決定書印刷_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call 印刷テンプレート準備()
        If gSystemMode = 1 Then
            chk2_1.Text = "子育て世帯臨時特例給付金（世帯）"
            chk2_2.Text = "子育て世帯臨時特例給付金（外国人登録者）"
        End If

        'グローバル変数の内容を画面にセットする
        txt発送日.Text = C日付.和暦変換(Now, "gy年M月d日")
        txt日付開始.Text = C日付.和暦変換(Now, "gy年M月d日")
        txt日付終了.Text = C日付.和暦変換(Now, "gy年M月d日")
        ' Defaults to tomorrow because Print refuses a transfer date that is not later than Now;
        ' today's date would fail that check.
        txt振込予定日.Text = C日付.和暦変換(Now.AddDays(1), "gy年M月d日") '仮
        txt支給決定日.Text = C日付.和暦変換(Now.AddDays(1), "gy年M月d日") '仮
        mIsUpdated = False

        lbl支給番号.Text = p支給番号

        '一人から出来る交付決定書
        If pバーコード <> "" Then

            If p支給区分 = 3 Then
                Label10.Text = "世帯に対して、交付決定通知書の発行を行います。"
                fram振込予定日.Visible = False
            Else
                fram振込予定日.Visible = True
            End If
            pnl出力分印刷.Top = 50
            pnl出力分印刷.Left = 3
            pnl出力分印刷.Visible = True

            pnl出力分印刷2.Top = 287
            pnl出力分印刷2.Left = 3
            pnl出力分印刷2.Visible = True
            chk1_5.Text = "全員不支給"
        Else
            pnl出力分印刷.Visible = False
            pnl出力分印刷2.Visible = False
            chk1_5.Text = "審査OK分(全員不支給)"
        End If

        '2017/04/07
        Dim bolSQLstr As Boolean
        Dim sSQLstr As String
        bolSQLstr = False
        sSQLstr = ""

        ' The loop keeps only the last row's 翻訳２, and mFontName stays empty when no row comes
        ' back.
        sSQLstr = "SELECT [属性１],[翻訳２] "
        sSQLstr = sSQLstr & " FROM [項目名] "
        sSQLstr = sSQLstr & " WHERE [項目種別コード] = '62' AND [キー1] = '1'"
        bolSQLstr = データ抽出(sSQLstr, mobjRecordSet, 30)

        mFontName = ""

        If bolSQLstr = True Then
            With mobjRecordSet
                Do Until .EOF
                    mFontName = CDB.NullToSpace(.Fields("翻訳２").Value)
                    .MoveNext()
                Loop
            End With
        End If

        sSQLstr = ""
        sSQLstr = sSQLstr & "SELECT"
        sSQLstr = sSQLstr & " キー１,翻訳１,翻訳２"
        sSQLstr = sSQLstr & " FROM"
        If gSystemMode = 0 Then
            sSQLstr = sSQLstr & " v項目名_定額給付額区分"
        Else
            sSQLstr = sSQLstr & " v項目名_子育て給付金区分"
        End If
        sSQLstr = sSQLstr & " ORDER BY キー１"

        bolSQLstr = データ抽出(sSQLstr, mobjRecordSet, 30)

        ' ReDim to -1 makes an empty array whose GetUpperBound(0) is -1, so the first row lands at
        ' index 0. With three rows the indices become 0, 1 and 2.
        Dim ArrayIdx As Integer = -1

        ReDim 給付金区分Info(ArrayIdx)

        If bolSQLstr = True Then

            Do Until mobjRecordSet.EOF
                'Datasetからの抽出

                ArrayIdx = 給付金区分Info.GetUpperBound(0) + 1

                ReDim Preserve 給付金区分Info(ArrayIdx)

                給付金区分Info(ArrayIdx).区分ID = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("キー１").Value)
                給付金区分Info(ArrayIdx).区分名称 = gobjDBRelate.GetDBString(mobjRecordSet.Fields("翻訳１").Value)
                給付金区分Info(ArrayIdx).区分金額 = gobjDBRelate.GetDBInteger(mobjRecordSet.Fields("翻訳２").Value)

                mobjRecordSet.MoveNext()

            Loop

            mobjRecordSet = Nothing

        Else
            ' Closing from inside Load still needs the Exit Sub, so that the later queries do not
            ' run.
            ErrorMSG = "給付金区分情報が取得できませんでした"
            ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
            Me.Close()
            Exit Sub
        End If


        ' GetDate() is returned on every row so the server time comes from the same query. Keys 1
        ' to 6 fill the municipality name, mayor name, mayor title, application deadline, inquiry
        ' desk and inquiry phone.
        sSQLstr = "SELECT"
        sSQLstr = sSQLstr & " GetDate()AS[サーバー日時],キー１"
        sSQLstr = sSQLstr & ",翻訳１"
        sSQLstr = sSQLstr & " FROM"
        sSQLstr = sSQLstr & " v項目名_自治体"
        sSQLstr = sSQLstr & " ORDER BY キー１"

        bolSQLstr = データ抽出(sSQLstr, mobjRecordSet, 30)

        If bolSQLstr = True Then
            With mobjRecordSet
                Do Until .EOF

                    If mobjRecordSet.Fields("キー１").Value = 1 Then
                        dJititaiData.市区町村名 = CDB.NullToSpace(mobjRecordSet.Fields("翻訳１").Value).ToString
                    End If

                    If mobjRecordSet.Fields("キー１").Value = 2 Then
                        dJititaiData.市区町村長氏名 = CDB.NullToSpace(mobjRecordSet.Fields("翻訳１").Value).ToString
                    End If

                    If mobjRecordSet.Fields("キー１").Value = 3 Then
                        dJititaiData.市区町村長役職 = CDB.NullToSpace(mobjRecordSet.Fields("翻訳１").Value).ToString
                    End If

                    If mobjRecordSet.Fields("キー１").Value = 4 Then
                        dJititaiData.申請期限日 = CDB.NullToSpace(mobjRecordSet.Fields("翻訳１").Value).ToString
                    End If

                    If mobjRecordSet.Fields("キー１").Value = 5 Then
                        dJititaiData.問合せ先 = CDB.NullToSpace(mobjRecordSet.Fields("翻訳１").Value).ToString
                    End If
                    If mobjRecordSet.Fields("キー１").Value = 6 Then
                        dJititaiData.問合せ先電話 = CDB.NullToSpace(mobjRecordSet.Fields("翻訳１").Value).ToString
                    End If

                    dServerNow = CDate(IIf(IsDBNull(mobjRecordSet.Fields("サーバー日時").Value), Date.MinValue, CDate(mobjRecordSet.Fields("サーバー日時").Value)))

                    .MoveNext()
                Loop
            End With
        Else
            ErrorMSG = "自治体情報が取得できませんでした"
            ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
            Me.Close()
            Exit Sub
        End If

        ' For the municipalities listed here, chkCName starts unchecked.
        Select Case dJititaiData.市区町村名
            Case "船橋市", "富士宮市", "弘前市", "市川市"
                '役所での一括出力が必要な自治体
                chkCName.Checked = False
        End Select

    End Sub
#End Region

#Region "印刷処理"

    ''' <summary>
    ''' Checks the inputs, loads data, builds and sorts rows, then runs exactly one output path:
    ''' CSV, PDF data or report. Every path except printing returns early.
    ''' </summary>
    Private Sub Print()
        Dim bSeikyu As Boolean = False
        Dim bMeisai As Boolean = False
        ' The shipping date is required in every mode, including pMode and single-recipient.
        If txt発送日.Text.Trim = "" Then
            ShowErrorMessageCommon("発送日が入力されていません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If

        If C日付.TryParse(txt発送日.Text, d発送日) = False Then
            ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If
        ' For these two municipalities, CSV output is refused with the summary format optRepo1_1.
        If chkCSV.Checked = True And optRepo1_1.Checked = True And dJititaiData.市区町村名 = "佐倉市" Then
            ShowErrorMessageCommon("書式「合計」でのCSV出力は出来ません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If
        If chkCSV.Checked = True And optRepo1_1.Checked = True And dJititaiData.市区町村名 = "富士宮市" Then
            ShowErrorMessageCommon("書式「合計」でのCSV出力は出来ません", cTitle, MessageBoxIcon.Hand)
            Exit Sub
        End If
        ' Chooses the detail path for data fetching, row building and template setup.
        bMeisai = optRepo1_2.Checked


        If pMode = False Then
            If pバーコード = "" Then
                If txt日付開始.Text.Trim = "" Then
                    ShowErrorMessageCommon("期間の開始日が入力されていません", cTitle, MessageBoxIcon.Hand)
                    Exit Sub
                End If

                If txt日付終了.Text.Trim = "" Then
                    ShowErrorMessageCommon("期間の終了日が入力されていません", cTitle, MessageBoxIcon.Hand)
                    Exit Sub
                End If


                If C日付.TryParse(txt日付開始.Text, d開始日) = False Then
                    ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                    Exit Sub
                End If

                If C日付.TryParse(txt日付終了.Text, d終了日) = False Then
                    ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                    Exit Sub
                End If

                ' Equal dates pass, so a one-day period is allowed.
                If d開始日 > d終了日 Then
                    ShowErrorMessageCommon("期間の終了日に開始日以前の日付が指定されています", cTitle, MessageBoxIcon.Hand)
                    Exit Sub
                End If

                If C日付.TryParse(txt振込予定日.Text.Trim, Furikomibi) = False Then
                    ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                    Exit Sub
                End If
                ' Compared against Now including the time of day, so a date at midnight today
                ' counts as not later and is rejected.
                If Furikomibi <= Now Then
                    ShowErrorMessageCommon("振込予定日は今日より後の日付を指定してください", cTitle, MessageBoxIcon.Hand)
                    Exit Sub
                End If

                '支給決定日・日付になっていない場合・エラー処理
                '2023/04/26
                If fram支給決定日.Visible = True And txt支給決定日.Text.Trim <> "" Then
                    If C日付.TryParse(txt支給決定日.Text.Trim, Ketteibi) = False Then
                        ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If
                End If

                With Me

                    ' If neither layout option is checked, dレイアウト keeps its value from the
                    ' previous run. optType3 overrides the layout to 1 on the same line.
                    If .optType1_1.Checked = True Then dレイアウト = 0
                    If .optType1_2.Checked = True Then dレイアウト = 1

                    If .optType1.Checked = True Then d支給 = 0
                    If .optType3.Checked = True Then d支給 = 2 : dレイアウト = 1


                    ' At least one benefit-type checkbox must be ticked, otherwise nothing is
                    ' selected to output.
                    If .chk2_1.Checked = True Then bSeikyu = True
                    If .chk2_2.Checked = True Then bSeikyu = True

                    If bSeikyu = False Then
                        ShowErrorMessageCommon("出力対象（支給内容）が選択されていません", cTitle, MessageBoxIcon.Hand)
                        Exit Sub
                    End If
                End With


            Else

                ' A household with no transfer (p支給区分 3) needs no transfer date and always uses
                ' layout 1.
                If p支給区分 = 3 Then
                    dレイアウト = 1

                    If fram支給決定日.Visible = True And txt支給決定日.Text.Trim <> "" Then
                        If C日付.TryParse(txt支給決定日.Text.Trim, Ketteibi) = False Then
                            ShowErrorMessageCommon("入力された日付が正しくありません", cTitle, MessageBoxIcon.Hand)
                            Exit Sub
                        End If
                    End If

                Else
                    '外国人の時にレイアウトを分岐CSV出力時
                    If optType1_1.Checked = True Then
                        dレイアウト = 0
                    ElseIf optType1_2.Checked = True Then
                        dレイアウト = 1
                    End If

                    If C日付.TryParse(txt振込予定日.Text.Trim, Furikomibi) = False Then
                        ' This path uses a different message title from the normal path.
                        ShowErrorMessageCommon("入力された日付が正しくありません", "振込データ出力", MessageBoxIcon.Hand)
                        Exit Sub
                    End If
                    If Furikomibi <= Now Then
                        ShowErrorMessageCommon("振込予定日は今日より後の日付を指定してください", "振込データ出力", MessageBoxIcon.Hand)
                        Exit Sub
                    End If
                End If

                ' Nationality "1" ticks only the second benefit checkbox; any other value ticks
                ' only the first. This overwrites what the user had set.
                If p国籍区分 = "1" Then
                    chk2_1.Checked = False
                    chk2_2.Checked = True
                Else
                    chk2_1.Checked = True
                    chk2_2.Checked = False
                End If

                ' Codes 1 and 2 both select the transfer option, and only 3 selects cash.
                If p支給区分 = 1 Then
                    optType1.Checked = True
                ElseIf p支給区分 = 2 Then
                    optType1.Checked = True
                ElseIf p支給区分 = 3 Then
                    optType3.Checked = True
                End If

                ' Example: p支給区分 3 gives d支給 2, the same value that optType3 gives in the normal
                ' path.
                d支給 = p支給区分 - 1 'フォーム上は１から３なので－１して０から２にする

                bSeikyu = True
            End If

            ' Every failure exit after this point resets the cursor before leaving.
            Me.Cursor = Cursors.WaitCursor

            If bMeisai = False Then  '明細時か分別時か。
                If GetPrintData() = False Then
                    ' If mstrエラー内容 holds detail, the exception dialog shows it next to ErrorMSG;
                    ' otherwise the plain message is shown.
                    If String.IsNullOrEmpty(mstrエラー内容) Then
                        ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                    Else
                        ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                    End If
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            Else
                If GetPrintDataMeisai() = False Then
                    If String.IsNullOrEmpty(mstrエラー内容) Then
                        ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                    Else
                        ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                    End If
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            '2018/10/11
        Else
            ' pMode always uses layout 1. A 支給方法区分 other than 1 or 2 leaves d支給 from the previous
            ' run.
            dレイアウト = 1
            If pKyuufuData(0).支給方法区分 = 1 Then
                d支給 = 0
            ElseIf pKyuufuData(0).支給方法区分 = 2 Then
                d支給 = 0
            End If
            If GetPrintData2() = False Then
                If String.IsNullOrEmpty(mstrエラー内容) Then
                    ShowErrorMessageCommon(ErrorMSG, cTitle, MessageBoxIcon.Hand)
                Else
                    ShowErrorMessageException(ErrorMSG, mstrエラー内容, cTitle, MessageBoxIcon.Hand)
                End If
                Exit Sub
            End If
        End If
        ' The sort relies on PRINT_DATA being comparable; Array.Sort throws
        ' InvalidOperationException if the elements are not.
        If bMeisai = False Then
            MakePrintData()
        Else
            MakePrintDataMeisai()
        End If
        Array.Sort(dPrintData)

        ' CSV output never prints or previews. SetDate always gets False here, whatever bMeisai
        ' is.
        If chkCSV.Checked = True Then
            ' CSVファイル作成

            '一括でデータを作成する自治体の対応
            If dJititaiData.市区町村名 = "船橋市" Then

                ' This municipality uses its own CSV routine for bulk output.
                If MakeCSVFileFUNA() Then
                    ShowInformationMessage("支給通知書用CSVファイルを出力しました", cTitle)

                    If dTest = False Then
                        '発行済みフラグを更新
                        SetDate(False)
                    End If
                Else
                    ShowErrorMessageCommon("支給通知書用CSVファイルの出力時にエラーが発生しました", cTitle, MessageBoxIcon.Hand)
                End If
            Else
                If MakeCSVFile() Then
                    ShowInformationMessage("支給通知書用CSVファイルを出力しました", cTitle)
                    If dTest = False Then
                        '発行済みフラグを更新
                        SetDate(False)
                    End If
                Else
                    ShowErrorMessageCommon("支給通知書用CSVファイルの出力時にエラーが発生しました", cTitle, MessageBoxIcon.Hand)
                End If
            End If

            Me.Cursor = Cursors.Default
            Exit Sub

        End If

        ' PDF mode only prepares the report data through SetPrintData and does not call ExecProc.
        If chkPDF.Checked = True Then
            ' PDFファイル作成
            If bMeisai = False Then
                bSeikyu = SetPrintData(dPMode, "交付決定通知書")
            Else
                bSeikyu = SetPrintDataMeisai(dPMode, "交付決定通知書_明細")
            End If
            If bSeikyu = False Then
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If dTest = False Then
                '発行済みフラグを更新
                SetDate(bMeisai)
            End If

            ShowInformationMessage("印刷用データ出力が終了しました", cTitle)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' The template is chosen by layout first, then by municipality and options. One
        ' municipality always uses the detail setup, with a template chosen by gSystemMode.
        If dレイアウト = 0 Then
            '現金振込
            Select Case dJititaiData.市区町村名
                Case "新座市"
                    ' If gSystemMode is neither 0 nor 1, no setup runs and bSeikyu keeps its
                    ' earlier value.
                    If gSystemMode = 0 Then
                        bSeikyu = SetPrintDataMeisai(dPMode, "支給決定通知書_世帯")
                    ElseIf gSystemMode = 1 Then
                        bSeikyu = SetPrintDataMeisai(dPMode, "支給決定通知書_子育")
                    End If

                Case Else
                    If bMeisai = False Then
                        bSeikyu = SetPrintData(dPMode, "交付予定通知書")
                    Else
                        bSeikyu = SetPrintDataMeisai(dPMode, "交付予定通知書")
                    End If
            End Select

        Else
            '交付決定書
            Select Case dJititaiData.市区町村名
                Case "新座市"
                    If gSystemMode = 0 Then
                        bSeikyu = SetPrintDataMeisai(dPMode, "支給決定通知書_世帯")
                    ElseIf gSystemMode = 1 Then
                        bSeikyu = SetPrintDataMeisai(dPMode, "支給決定通知書_子育")
                    End If

                Case Else
                    If optType1.Checked = True Then
                        If bMeisai = False Then
                            bSeikyu = SetPrintData(dPMode, "交付決定通知書")
                        Else
                            bSeikyu = SetPrintDataMeisai(dPMode, "交付決定通知書")
                        End If
                    ElseIf optType3.Checked = True Then
                        If bMeisai = False Then
                            bSeikyu = SetPrintData(dPMode, "交付決定通知書現金支給")
                        Else
                            bSeikyu = SetPrintDataMeisai(dPMode, "交付決定通知書現金支給")
                        End If
                    End If

            End Select
        End If


        If bSeikyu = False Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Runs the report against the prepared database file, for either preview or print as set
        ' by dPMode.
        Call ExecProc(wMDB & ".mdb", cTitle)

        ' SetDate gets bMeisai so the issued flags are updated for the same detail or summary
        ' selection.
        If dTest = False Then
            '発行済みフラグを更新
            SetDate(bMeisai)
        End If

        Me.Cursor = Cursors.Default
    End Sub


#End Region


End Class
