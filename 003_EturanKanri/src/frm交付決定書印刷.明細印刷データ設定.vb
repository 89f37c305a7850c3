' Stamps dates onto 定額給付情報 rows and builds the Access file that the printed forms are filled from.
' The file also holds the screen's option, reprint and mode-image handlers. SetDate writes the
' shipping date, and the transfer date when the 振込予定日 frame is shown, for each household or print
' entry in one transaction, and queues each change in gobjHistory before committing.
' SetPrintDataMeisai recreates 給付金印刷.mdb from its .org template, stores one 設定 row, then inserts
' one 申請書 row per dPrintData entry. The option handler sets the frame visibility that SetDate
' later reads, and the reprint buttons set dPMode and dRePrint before calling Print.
Option Strict Off
Option Explicit On
Imports ADODB

Partial Public Class frm交付決定書印刷
    Inherits frm受付系画面ベース

    '振込予定日
    '作成するアクセスデータのパス
    'データ格納用配列

    'SQL文字列リテラル用に単一引用符をエスケープする
    Private Function SqlEscape(ByVal value As String) As String
        ' Doubles every single quote so a value can sit inside a '...' SQL literal, e.g. it's
        ' becomes it''s; the quoted text values in SetPrintDataMeisai and the barcode key in
        ' SetDate go through it.
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Updates 定額給付情報 for every household in dKyuufuData, or for every entry in dPrintData when
    ''' pMeisai is True, then writes the change history and commits. Any failure shows an error,
    ''' stops the loop and rolls the whole batch back. mIsUpdated becomes True only after a
    ''' successful commit.
    ''' </summary>
    Private Sub SetDate(Optional ByVal pMeisai As Boolean = False)
        Dim bRtn As Boolean = False     '戻り値
        Dim i As Integer
        Dim strSQL As String = ""           'SQL分
        ' 戻る機能で変更履歴を取得するために、ここで必ず初期化
        gobjHistory.BatchTargetClear()

        ' Every UPDATE and the history insert share this one transaction, so a failure at any row
        ' leaves no row changed. If it cannot start, nothing has been touched and the method just
        ' returns.
        bRtn = gobjDB.DbBeginTrans()
        If Not bRtn Then
            ShowErrorMessageDB( _
            "トランザクションの開始でエラーが発生しました。",
            gobjDB.エラー内容, _
            "振込み日登録",
            MessageBoxIcon.Error)
            Return
        End If

        If Not pMeisai Then
            '世帯ごとの場合
            For i = 0 To UBound(dKyuufuData)
                strSQL = ""
                strSQL = strSQL & "UPDATE " & 受付ＤＢ物理名 & "定額給付情報"
                strSQL = strSQL & " SET "
                ' The transfer date is set only for layout 0 while the 振込予定日 frame is visible,
                ' which オプション変更 controls. The trailing comma is added only in that case, so the
                ' SET list stays valid either way.
                If dレイアウト = 0 And fram振込予定日.Visible = True Then
                    strSQL = strSQL & " 振込み予定日 = " & CDB.To日付型(Furikomibi) & ","
                End If
                strSQL = strSQL & " 支給通知書発送日 = " & CDB.To日付型(d発送日)
                strSQL = strSQL & " WHERE"
                strSQL = strSQL & " 世帯コード = " & dKyuufuData(i).世帯コード
                strSQL = strSQL & " AND 国籍区分 = " & dKyuufuData(i).国籍区分
                strSQL = strSQL & " AND 種別コード = '" & gSystemMode & "'"
                bRtn = gobjDB.DbExecute(strSQL, 60)
                If Not bRtn Then
                    ShowErrorMessageDB("登録中にエラーが発生しました。",
                        gobjDB.エラー内容, "振込み日登録",
                        MessageBoxIcon.Error)
                End If

                ' The history target is keyed by household and 種別コード only, without 国籍区分. It is
                ' queued here and written later by BatchInsertHistory.
                If bRtn Then
                    strSQL = "世帯コード = " & dKyuufuData(i).世帯コード
                    strSQL = strSQL & " AND 種別コード = '" & gSystemMode & "'"
                    bRtn = gobjHistory.BatchTargetSaveProvision(strSQL, HistoryAction.UPDATE)
                    If Not bRtn Then
                        ShowErrorMessageDB("登録中にエラーが発生しました。",
                        gobjHistory.ErrorMessage, "振込み日登録",
                        MessageBoxIcon.Error)
                    End If
                End If
                ' Stops at the first failure, so bRtn stays False and the rollback below undoes
                ' the rows already updated.
                If Not bRtn Then Exit For
            Next
        Else
            '明細ごとの場合
            For i = 0 To UBound(dPrintData)
                ' Same UPDATE as the household branch, driven by the print entries instead. Two
                ' entries of one household update the same rows twice with the same values.
                strSQL = ""
                strSQL = strSQL & "UPDATE " & 受付ＤＢ物理名 & "定額給付情報"
                strSQL = strSQL & " SET "
                If dレイアウト = 0 And fram振込予定日.Visible = True Then
                    strSQL = strSQL & " 振込み予定日 = " & CDB.To日付型(Furikomibi) & ","
                End If
                strSQL = strSQL & " 支給通知書発送日 = " & CDB.To日付型(d発送日)
                strSQL = strSQL & " WHERE"
                strSQL = strSQL & " 世帯コード = " & dPrintData(i).世帯コード
                strSQL = strSQL & " AND 国籍区分 = " & dPrintData(i).国籍区分
                strSQL = strSQL & " AND 種別コード = '" & gSystemMode & "'"
                bRtn = gobjDB.DbExecute(strSQL, 60)
                If Not bRtn Then
                    ShowErrorMessageDB("登録中にエラーが発生しました。",
                                       gobjDB.エラー内容, "振込み日登録",
                                       MessageBoxIcon.Error)
                End If

                If bRtn Then
                    ' Here the history target is keyed by the entry's barcode, escaped because it
                    ' comes straight from the print data.
                    strSQL = "バーコード = '" & SqlEscape(dPrintData(i).バーコード) & "'"
                    strSQL = strSQL & " AND 種別コード = '" & gSystemMode & "'"
                    bRtn = gobjHistory.BatchTargetSaveProvision(strSQL, HistoryAction.UPDATE)
                    If Not bRtn Then
                        ShowErrorMessageDB("登録中にエラーが発生しました。",
                      gobjHistory.ErrorMessage, "振込み日登録",
                                           MessageBoxIcon.Error)
                    End If
                End If
                If Not bRtn Then Exit For
            Next
        End If

        ' History rows are inserted only after every UPDATE succeeded and before the commit. With
        ' an empty array, UBound is -1 and neither loop runs. bRtn is still True from the
        ' transaction start, so the method commits with no updates.
        If bRtn Then
            bRtn = gobjHistory.BatchInsertHistory()
            If Not bRtn Then
                ShowErrorMessageDB("登録中にエラーが発生しました。",
                                    gobjHistory.ErrorMessage,
                                    "振込み日登録",
                                    MessageBoxIcon.Error)
            End If
        End If


        If bRtn Then
            bRtn = gobjDB.DbCommitTrans()
            If Not bRtn Then
                ShowErrorMessageDB("登録中にエラーが発生しました。",
                                   gobjDB.エラー内容, "振込み日登録",
                                   MessageBoxIcon.Error)
            End If
        End If
        ' Any failure from the transaction start onward ends here. The rollback result overwrites
        ' bRtn and is not reported.
        If Not bRtn Then
            bRtn = gobjDB.DbRollbackTrans()
        Else
            mIsUpdated = True
        End If
    End Sub
    ''' <summary>
    ''' Copies a fresh .mdb from the .org template and records pFlg, pPrint and mFontName in 設定. It
    ''' then inserts one 申請書 row per dPrintData entry in a single transaction. Returns True on
    ''' success. On any exception it shows the message, with the SQL when one was built, rolls back
    ''' an open transaction, closes the database and returns False.
    ''' </summary>
    Private Function SetPrintDataMeisai(ByVal pFlg As String, ByVal pPrint As String) As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim wNo(5) As Integer   'シーケンスNo
        Dim strSQL As String = Nothing   'SQL文
        Dim No As Integer
        Dim strDir As String
        ' Tracks whether a gConElect transaction is open, so the Catch block rolls back only then.
        Dim inTrans As Boolean = False

        Try
            wMDB = ""
            strDir = ""

            'Accessオブジェクト
            strDir = Dir(My.Application.Info.DirectoryPath & "\custom\給付金印刷.org")
            ' A template under custom takes precedence over the one next to the executable. wMDB
            ' holds the chosen path without extension.
            If strDir <> "" Then
                wMDB = My.Application.Info.DirectoryPath & "\custom\給付金印刷"
            Else
                wMDB = My.Application.Info.DirectoryPath & "\給付金印刷"
            End If

            ' The .mdb is deleted and re-copied from .org on every call, so each run starts from
            ' the template and rows from an earlier run never carry over.
            If Dir(wMDB & ".mdb") <> "" Then
                Kill(wMDB & ".mdb")
            End If
            FileCopy(wMDB & ".org", wMDB & ".mdb")

            ' If opening fails the method returns False at once; the freshly copied .mdb stays in
            ' place.
            If Not OpenDataBase() Then
                Return False
            End If

            strSQL = ""
            strSQL = strSQL & "INSERT INTO 設定 (Set1,Set2,Set3)"
            strSQL = strSQL & " VALUES ( '" & SqlEscape(pFlg) & "','" & SqlEscape(pPrint) & "','" & SqlEscape(mFontName) & "')"
            ' The 設定 row is committed on its own before the row inserts start, so a later rollback
            ' removes only 申請書 rows.
            gConElect.BeginTrans()
            inTrans = True
            gConElect.Execute(strSQL & ";")
            gConElect.CommitTrans()
            inTrans = False
            ' This second transaction spans every 申請書 insert and is committed once after the loop.
            gConElect.BeginTrans()
            inTrans = True


            '''''''データベース生成処理''''''''
            wNo(0) = 100000         '調整世帯
            wNo(1) = 200000         '単身等世帯
            wNo(2) = 300000         '65歳以上
            wNo(3) = 400000         '返送封筒(通常)
            wNo(4) = 500000         '返送封筒(繁忙)
            wNo(5) = 600000         '返送封筒(繁忙)

            job_bar.Value = 0
            job_msg.Text = "出力データ作成中..."
            Application.DoEvents()

            ' Maximum is the last index, so with three entries it is 2; the guard at the end of
            ' the loop keeps Value from passing it.
            job_bar.Maximum = UBound(dPrintData)
            For i = 0 To UBound(dPrintData)

                ' Entries with 市内外 = 0 number from 100000, all others from 400000. Each counter is
                ' incremented before use, so three in-town entries and one other get 100001,
                ' 100002, 100003 and 400001.
                If dPrintData(i).市内外 = 0 Then
                    wNo(0) = wNo(0) + 1
                    No = wNo(0)
                Else
                    wNo(3) = wNo(3) + 1
                    No = wNo(3)

                End If
                strSQL = ""

                ' The column list is rebuilt for each row. It holds 25 fixed columns, then 3 per
                ' person for 15 persons (4 for valvirio), then 給付金タイトル. That gives 71 columns, or
                ' 86 for valvirio.
                strSQL = strSQL & "INSERT INTO 申請書 (シーケンスNo,バーコード,照会番号,市区町村名,市区町村長名,"
                strSQL = strSQL & "カスタマーバーコード,郵便番号,住所1,住所2,住所3,住所4,給付額計,発送日,申請期限日,"
                strSQL = strSQL & "問合せ先,問合せ先電話,送付氏名1,送付氏名2,送付氏名3,"
                strSQL = strSQL & "振込予定日,金融機関名,口座種目,口座番号,口座名義人,ゆうちょ名義人,"

                ' Each of the 15 persons adds 氏名, 給付額 and 給付対象 columns, plus 申請 for "valvirio".
                ' Every branch of the VALUES loop below must emit the same number of values in the
                ' same order.
                For j = 1 To 15
                    strSQL = strSQL & "氏名" & j & ","
                    strSQL = strSQL & "給付額" & j & ","
                    strSQL = strSQL & "給付対象" & j & ","

                    Select Case dJititaiData.市区町村名
                        Case "valvirio"
                            strSQL = strSQL & "申請" & j & ","
                    End Select

                Next
                strSQL = strSQL & "給付金タイトル)"

                ' Values match columns by position, and each one, No included, is written as a
                ' quoted text literal. The opening quote is here, every later value starts with
                ' ',' and the closing quote follows the title.
                strSQL = strSQL & " VALUES ( '" & No
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).バーコード)
                ' The barcode is written twice, filling both バーコード and 照会番号.
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).バーコード)
                strSQL = strSQL & "','" & SqlEscape(dJititaiData.市区町村名)
                strSQL = strSQL & "','" & SqlEscape(dJititaiData.市区町村長氏名)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).カスタマーバーコード)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).郵便番号)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).住所1)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).住所2)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).住所3)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).住所4)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).給付額計)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).発送日)
                ' By position, 審査日 fills the 申請期限日 column.
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).審査日)

                strSQL = strSQL & "','" & SqlEscape(dJititaiData.問合せ先)
                strSQL = strSQL & "','" & SqlEscape(dJititaiData.問合せ先電話)

                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).送付氏名1)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).送付氏名2)
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).送付氏名3)
                ' An empty transfer date or bank name is written as a full-width space rather than
                ' an empty string.
                If dPrintData(i).振込予定日 = "" Then
                    strSQL = strSQL & "','　"
                Else
                    strSQL = strSQL & "','" & SqlEscape(dPrintData(i).振込予定日)
                End If
                If dPrintData(i).銀行名 = "" Then
                    strSQL = strSQL & "','　"
                Else
                    strSQL = strSQL & "','" & SqlEscape(dPrintData(i).銀行名)
                End If
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).口座種目)

                ' For teltevex, a non-blank account number keeps only the characters from index 4
                ' on, behind four asterisks; e.g. 1234567 becomes ****567. If evaluates only the
                ' chosen branch, so Substring is never called on a blank number. Other
                ' municipalities get the number unchanged.
                Select Case dJititaiData.市区町村名
                    Case "teltevex"
                        strSQL = strSQL & "','" & SqlEscape(If(dPrintData(i).口座番号.Trim = "", "　", "****" & dPrintData(i).口座番号.Substring(4)))
                    Case Else
                        strSQL = strSQL & "','" & SqlEscape(IIf(dPrintData(i).口座番号.Trim = "", "　", dPrintData(i).口座番号))
                End Select
                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).口座名義人)

                ' By position, 支店名 fills the ゆうちょ名義人 column, with a full-width space when blank.
                strSQL = strSQL & "','" & SqlEscape(IIf(dPrintData(i).支店名.Trim = "", "　", dPrintData(i).支店名))
                ' Each of the 15 person slots emits three values, or four for valvirio, whether
                ' the name is filled or not, matching the column loop above.
                For j = 0 To 14
                    If dPrintData(i).氏名(j).Trim <> "" Then
                        strSQL = strSQL & "','" & SqlEscape(dPrintData(i).氏名(j))
                        '給付額表示
                        Select Case True
                            Case dPrintData(i).辞退フラグ(j) = 1
                                strSQL = strSQL & "','0円"
                                strSQL = strSQL & "','辞退のため"
                                Select Case dJititaiData.市区町村名
                                    Case "valvirio"
                                        strSQL = strSQL & "','　"
                                End Select
                            ' Each branch emits the amount plus one note, with the extra blank for
                            ' "valvirio", to keep the column count.
                            Case dPrintData(i).給付額区分(j) = 1 Or dPrintData(i).給付額区分(j) = 2
                                strSQL = strSQL & "','" & SqlEscape(dPrintData(i).給付額(j))
                                Select Case dJititaiData.市区町村名
                                    Case "valviria"
                                        ' For valviria the 給付対象 value is 加算あり only for 給付額区分 2 in
                                        ' mode 0, and empty otherwise.
                                        If dPrintData(i).給付額区分(j) = 2 And gSystemMode = 0 Then
                                            strSQL = strSQL & "','加算あり"
                                        Else
                                            strSQL = strSQL & "','"
                                        End If
                                    Case Else
                                        ' Other municipalities write 加算対象番号 as the 給付対象 value.
                                        strSQL = strSQL & "','" & SqlEscape(dPrintData(i).加算対象番号(j))
                                        Select Case dJititaiData.市区町村名
                                            Case "valvirio"
                                                strSQL = strSQL & "','　"
                                        End Select
                                End Select
                            ' Reached when the person neither withdrew nor has 給付額区分 1 or 2. The
                            ' amount column shows 0円, and the next value depends on the
                            ' municipality.
                            Case Else
                                strSQL = strSQL & "','0円"
                                Select Case dJititaiData.市区町村名
                                    Case "valviria"
                                        strSQL = strSQL & "','対象とはなりませんでした"
                                    ' "valvirio" emits two values here because its extra 申請 column
                                    ' takes the amount.
                                    Case "valvirio"
                                        strSQL = strSQL & "','対象外"
                                        strSQL = strSQL & "','" & SqlEscape(dPrintData(i).給付額(j))
                                    Case Else
                                        ' For the remaining municipalities, 消除フラグ 22 writes 死亡のため;
                                        ' otherwise the amount itself becomes the 給付対象 value.
                                        If dPrintData(i).消除フラグ(j) = 22 Then
                                            strSQL = strSQL & "','死亡のため"
                                        Else
                                            strSQL = strSQL & "','" & SqlEscape(dPrintData(i).給付額(j))
                                        End If
                                End Select
                        End Select
                    Else
                        strSQL = strSQL & "','"     '給付金タイトル欄が印字されるので
                        strSQL = strSQL & "','"
                        strSQL = strSQL & "','"
                        ' valvirio's 申請 column gets a full-width space even for an empty slot.
                        Select Case dJititaiData.市区町村名
                            Case "valvirio"
                                strSQL = strSQL & "','　"
                        End Select
                    End If
                Next

                '給付金タイトル
                If gSystemMode = 0 Then
                    ' The title text depends on gSystemMode, with one fixed text for mode 0 and
                    ' another for mode 1.
                    strSQL = strSQL & "','臨時福祉給付金"
                ElseIf gSystemMode = 1 Then
                    strSQL = strSQL & "','子育て世帯臨時特例給付金"
                End If
                strSQL = strSQL & "' )"

                ' Every insert runs inside the open transaction. An exception from any row jumps
                ' to the Catch, which rolls back all rows inserted so far.
                gConElect.Execute(strSQL & ";")

                If job_bar.Value < job_bar.Maximum Then job_bar.Value = job_bar.Value + 1
            Next
            gConElect.CommitTrans()
            inTrans = False

            'アクセスを閉じる'
            Call CloseDataBase()
            Return True

        Catch ex As Exception
            ' strSQL holds the statement being built or run when the exception occurred, so it is
            ' shown to locate the failing row. Before the first SQL is built it is Nothing, and
            ' only the exception message appears.
            If Not String.IsNullOrEmpty(strSQL) Then
                ShowErrorMessageException("印刷情報設定時(MDB)にエラーが発生しました",
                ex.Message & " SQL=" & strSQL, cTitle, MessageBoxIcon.Error)
            Else
                ShowErrorMessageException("印刷情報設定時(MDB)にエラーが発生しました",
                ex.Message, cTitle, MessageBoxIcon.Error)
            End If


            ' Rolls back only a transaction still open, so the already committed 設定 row remains.
            If inTrans Then gConElect.RollbackTrans()
            'アクセスを閉じる'
            Call CloseDataBase()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Runs whenever any of the five options changes. It shows the 振込予定日 frame only when optType1_1
    ''' is checked together with optType2_1 or optType2_3. SetDate reads this visibility to decide
    ''' whether to write the transfer date.
    ''' </summary>
    Private Sub オプション変更(sender As Object, e As EventArgs) Handles optType1_1.CheckedChanged, optType2_1.CheckedChanged,
        optType2_3.CheckedChanged, optType1_2.CheckedChanged, optType2_2.CheckedChanged
        If optType1_1.Checked = True And (optType2_1.Checked = True Or optType2_3.Checked = True) Then
            fram振込予定日.Visible = True
        Else
            fram振込予定日.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reprint and repreview differ only in dPMode, 0 here and 1 for the preview button. Both set
    ''' dRePrint before calling Print.
    ''' </summary>
    Private Sub cmdRePrint_Click(sender As Object, e As EventArgs) Handles cmdRePrint.Click
        dPMode = "0"
        dRePrint = True
        Call Print()
    End Sub
    Private Sub cmdRePreview_Click(sender As Object, e As EventArgs) Handles cmdRePreview.Click
        dPMode = "1"
        dRePrint = True
        Call Print()
    End Sub
    'モードにより画像を変える
    Protected Overrides Sub SetModeImage()
        ' Mode 0 uses the 臨時 images, and any other mode value gets the 子育て images. Each branch
        ' sets the same four calendar buttons and three action buttons.
        If gSystemMode = 0 Then
            Me.cmdカレンダー発送日.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.cmdカレンダー開始.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.cmdカレンダー終了.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.cmdカレンダー振込予定.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択

            Me.cmdPreview.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmdPrint.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            Me.cmdカレンダー発送日.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.cmdカレンダー開始.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.cmdカレンダー終了.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.cmdカレンダー振込予定.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択

            Me.cmdPreview.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmdPrint.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub

End Class
