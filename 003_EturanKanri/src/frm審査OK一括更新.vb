''' <summary>
''' A form that collects households into a grid by barcode entry or by reading a barcode CSV file,
''' then writes the review-OK progress to every listed household's benefit record in one pass.
''' Pressing Enter in the barcode box fills grid rows through an inherited search helper, and the
''' register button becomes usable. cmd登録_Click checks the accept and review dates, counts the rows,
''' asks for confirmation, and hands off to 給付情報更新. That method calls UpdateDB once per filled row.
''' The grid is the shared state: column 1 marks a filled row, column 7 holds the household code and
''' column 10 the nationality kind that UpdateDB uses as its key.
''' </summary>
Public Class frm審査OK一括更新

#Region "宣言・定数・変数"
#End Region

#Region "プロパティ"
#End Region

#Region "戻る処理"
''' <summary>
''' 戻る処理
''' </summary>
Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
    Me.Close()
End Sub
#End Region

#Region "フォームロード"
''' <summary>
''' フォームロード
''' </summary>
Private Sub frm審査OK一括更新_Load( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
            Handles MyBase.Load

    Call Me.SetFontFamilyForPersonName()

    '一覧のフォント設定
    Call Me.SetFontForPersonNameListSheet(Me.elt一覧)

    'ソートイベント
    AddHandler Me.elt一覧.ColumnHeaders.HeaderClick, AddressOf Me.elt名簿_ColumnHeaders_HeadersClick

    '一覧１行のheight値を取得
    一覧１行高さ = Me.elt一覧.Rows(0).Height

    'Formタイトルを変更する
    Select Case gSystemMode
        ' The system mode prefixes the designer title with the benefit name; any other mode
        ' replaces the whole title with the product name.
        Case emSystem.臨時給付
            Me.Text = "臨時福祉給付金 " & Me.Text
        Case emSystem.子育て特例
            Me.Text = "子育て世帯臨時特例給付金 " & Me.Text
        Case Else
            Me.Text = Application.ProductName
    End Select

    ' 一覧の初期状態設定
    Call Me.一覧初期状態設定()

    '一覧の２行目のヘッダー幅を設定
    Me.elt一覧.Columns(9).Width = 1

    '入力項目をクリアする
    Me.txtBarcode.Text = String.Empty
    ' The accept date defaults to today in Japanese-era text, the same "gy年M月d日" format that
    ' GetValueAcceptDate later parses back with C日付.TryParse.
    Me.txtAcceptDate.Text = C日付.和暦変換(System.DateTime.Now, "gy年M月d日")

    ' When review-date input is off, the review box is hidden, and GetValueExamineDate then
    ' returns DateTime.MaxValue so UpdateDB falls back to the server clock.
    Dim blnVisible As Boolean = IsUseInputExamineDate

    '審査日表示
    Me.lblH_ExamineDate.Visible = blnVisible
    Me.txtExamineDate.Visible = blnVisible
    Me.btnExamineDate.Visible = blnVisible
    '審査日初期値セット
    If blnVisible Then
        ' A visible review date starts equal to the accept date.
        Me.txtExamineDate.Text = Me.txtAcceptDate.Text
    Else
        Me.txtExamineDate.Text = String.Empty
    End If

    'データファイル取込
    Me.cmdバーコードファイル読込.Visible = IsUseReadBarcodeFile
End Sub
#End Region

#Region "一覧の初期状態設定"
''' <summary>
''' 一覧の初期状態設定
''' </summary>
Private Sub 一覧初期状態設定()

    ' Both buttons stay disabled after the reset until a search or file read fills rows and a row
    ' is clicked.
    Call Me.InitializeListData(Me.elt一覧, True)

    '登録・削除ボタンの無効化
    Me.cmd登録.Enabled = False
    Me.cmd削除.Enabled = False
End Sub
#End Region

#Region "追加登録処理"
''' <summary>
''' 追加登録処理
''' </summary>
''' <param name="sender"></param>
''' <param name="e"></param>
Private Sub cmd登録_Click( _
                ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
            Handles cmd登録.Click

    ' intCount is the number of rows to register and intUpdCount the number whose status will be
    ' returned to review-OK; both are filled ByRef by 更新件数カウント.
    Dim intCount As Integer
    Dim intUpdCount As Integer
    '受付日取得処理
    Dim datAccept As DateTime = GetValueAcceptDate()
    ' DateTime.MinValue is the failure sentinel: the getter has already shown its warning and
    ' moved focus, so the handler only stops here.
    If datAccept = DateTime.MinValue Then
        Return
    End If
    '審査日取得処理
    Dim datExamine As DateTime = GetValueExamineDate()
    ' A hidden review box yields MaxValue, which passes this check.
    If datExamine = DateTime.MinValue Then
        Return
    End If

    Call Me.更新件数カウント(Me.elt一覧, intCount, intUpdCount)

    ' The short "proceed?" question is appended only when no rows are reverted; otherwise a longer
    ' notice ends the text with the register button's caption. For example, 5 rows with 2 reverts
    ' shows "５件" and "２件" as full-width digits.
    Dim strMessage As String = "審査OK一括登録を行います。"
    If intUpdCount <= 0 Then
        strMessage += "よろしいですか？"
    End If

    strMessage = strMessage & vbNewLine & vbNewLine & "     登録件数： " & StrConv(intCount.ToString, VbStrConv.Wide) & "件"

    If intUpdCount > 0 Then
        strMessage = strMessage & vbNewLine & vbNewLine & _
            "状態が「審査OK」に差し戻されるものが" & StrConv(intUpdCount.ToString, VbStrConv.Wide) & "件含まれています。"
        strMessage = strMessage & vbNewLine & Me.cmd登録.Text.Trim & "を実行しますか？"
    End If

    If mdlメイン.メッセージ表示_確認(strMessage, "") = False Then
        Exit Sub
    End If

    ' strMessage is passed ByRef and is replaced with the completion text only on full success, so
    ' the info dialog shows that text rather than the question.
    If Me.給付情報更新(strMessage, datAccept, datExamine) Then
        mdlメイン.メッセージ表示_情報(strMessage, "")
    Else
        メッセージ表示_警告("審査OK一括更新中にエラーが発生しました。", "")
    End If
End Sub
#End Region

#Region "給付情報更新(追加用)処理"
''' <summary>
''' 給付情報更新(追加用)処理
''' </summary>
''' <param name="strメッセージ"></param>
''' <returns>Boolean</returns>
Private Function 給付情報更新(ByRef strメッセージ As String, ByVal datAccept As System.DateTime, ByVal datExamine As System.DateTime) As Boolean
    ' The flag starts True, so a grid with no keyed rows reports success without touching the
    ' database.
    Dim blnRetBool As Boolean = True

    Dim typRecipient As New C選挙人台帳管理.st選挙人台帳
    Dim intCnt As Integer = 0

    ' The form is disabled and shows a wait cursor for the whole loop so the grid cannot change
    ' mid-update.
    Me.Enabled = False
    Me.Cursor = Cursors.WaitCursor

    ' Rows with an empty column 7 are skipped. The first failing row stops the loop, but earlier
    ' rows stay written because each UpdateDB call commits its own transaction.
    For intCnt = 0 To Me.elt一覧.MaxRows - 1
        If elt一覧.Item(7, intCnt).Text <> String.Empty Then
            'key項目から、データを更新する
            blnRetBool = Me.UpdateDB(datAccept, datExamine, CLng(Me.elt一覧.Item(7, intCnt).Text), CInt(Me.elt一覧.Item(10, intCnt).Text))
        End If

        If blnRetBool = False Then
            Exit For
        End If
    Next

    Me.Enabled = True
    Me.Cursor = Cursors.Default

    If blnRetBool = True Then
        ' The unsaved-change flag is cleared only when every row succeeded.
        mblnデータ修正 = False
        strメッセージ = "審査OK一括更新しました。"
    End If

    Return blnRetBool
End Function
#End Region

#Region "ソートイベント"
''' <summary>
''' ソートイベント
''' </summary>
Private Sub elt名簿_ColumnHeaders_HeadersClick( _
                ByVal sender As Object, _
                ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs)

    ' A VB array bound of 2 gives three sort keys: the clicked column, then column 4, then column
    ' 1 as tie-breakers.
    Dim sorts(2) As GrapeCity.Win.ElTabelle.SortItem

    ' Clicking the already-sorted column again resets the remembered column to -1 and applies
    ' Default order, so repeated clicks alternate between Ascending and Default.
    If e.Column = mintソート済列 Then
        mintソート済列 = -1
        sorts(0) = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.Default)
    Else
        mintソート済列 = e.Column
        sorts(0) = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.Ascending)
    End If
    sorts(1) = New GrapeCity.Win.ElTabelle.SortItem(4, False, GrapeCity.Win.ElTabelle.SortOrder.Ascending)
    sorts(2) = New GrapeCity.Win.ElTabelle.SortItem(1, False, GrapeCity.Win.ElTabelle.SortOrder.Ascending)
    Me.elt一覧.Sort(sorts)

End Sub
#End Region

#Region "削除ボタンの非表示化"
''' <summary>
''' 削除ボタンの非表示化
''' </summary>
Private Sub elt一覧_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles elt一覧.Click

    ' Delete is enabled only when the active row has text in column 1.
    If Me.elt一覧.Item(1, Me.elt一覧.ActivePosition.Row).Text <> String.Empty Then
        Me.cmd削除.Enabled = True
    Else
        Me.cmd削除.Enabled = False
    End If
End Sub
#End Region

#Region "全件クリア処理"
''' <summary>
''' 全件クリア処理
''' </summary>
''' <param name="sender"></param>
''' <param name="e"></param>
Private Sub cmd全件クリア_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
        Handles cmd全件クリア.Click

    Dim strMsg As String = String.Empty

    strMsg = "一覧に表示されている内容はクリアされます。よろしいですか？"

    'questionダイアログ表示
    If mdlメイン.メッセージ表示_確認(strMsg, "") = False Then
        Exit Sub
    End If

    '一覧１行のheight値を取得
    一覧１行高さ = Me.elt一覧.Rows(0).Height

    ' The row height is captured just before this call. The grid is then cleared and reset, and
    ' the barcode box is emptied and focused for the next scan.
    Call Me.一覧クリア(Me.elt一覧, 0, -1)

    Call Me.一覧初期状態設定()

    '一覧の２行目のヘッダー幅を設定
    Me.elt一覧.Columns(9).Width = 1


    '入力項目をクリアする
    Me.txtBarcode.Text = String.Empty
    Me.txtBarcode.Focus()

End Sub
#End Region

#Region "リスト内容削除処理"
''' <summary>
''' リスト内容削除処理
''' </summary>
''' <param name="sender"></param>
''' <param name="e"></param>
Private Sub cmd削除_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles cmd削除.Click

    If Me.elt一覧.Item(1, Me.elt一覧.ActivePosition.Row).Text <> String.Empty Then
        '世帯コードが取得できない場合はデータが要らないので処理もしなくてよい
        If Not String.IsNullOrEmpty(Me.elt一覧.Item(7, Me.elt一覧.ActivePosition.Row).Text) Then
            ' The household's held data entry is dropped only when the row carries a household
            ' code in column 7.
            Call RemoveListDataInfo(CLng(Me.elt一覧.Item(7, Me.elt一覧.ActivePosition.Row).Text), CInt(Me.elt一覧.Item(10, Me.elt一覧.ActivePosition.Row).Text))
        End If
        ' Columns 1 to 9 of the row are blanked and its background is restored, but the row itself
        ' stays. Because column 7 is now empty, 給付情報更新 skips this row.
        Me.elt一覧.CellRange = New GrapeCity.Win.ElTabelle.Range(1, Me.elt一覧.ActivePosition.Row, 9, Me.elt一覧.ActivePosition.Row)
        Me.elt一覧.CellText = String.Empty
        Me.elt一覧.CellBackColor = LumpListCellBackColor
    End If
End Sub
#End Region

''' <summary>
''' バーコードイベント
''' </summary>
''' <param name="sender"></param>
''' <param name="e"></param>
Private Sub txtBarcode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress
    Dim key As Char = e.KeyChar
    ' Only the Enter key triggers the search; other keys pass through to the text box.
    If key = ChrW(Keys.Return) Then
        Me.DoSearch(Me.txtBarcode, Me.elt一覧, Me.cmd登録)
    End If
End Sub

Private Sub cmdバーコードファイル読込_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdバーコードファイル読込.Click
    Dim strAlertMessage As String = String.Empty

    ' The CSV file is decoded as Shift_JIS and read into the same grid.
    Call ReadBarcodeFileCsv(strAlertMessage, System.Text.Encoding.GetEncoding("shift_jis"), Me.elt一覧, 0)

    '登録ボタン有効
    If Me.cmd登録.Enabled = False AndAlso mRecCnt >= 0 Then
        Me.cmd登録.Enabled = True
    End If
End Sub

''' <summary>
''' DB更新処理
''' </summary>
''' <param name="datAccept"></param>
''' <param name="datExamine"></param>
''' <param name="lngFamily"></param>
''' <param name="intKind"></param>
''' <returns></returns>
Private Function UpdateDB(ByRef datAccept As System.DateTime, ByRef datExamine As System.DateTime, ByRef lngFamily As Long, ByRef intKind As Integer) As Boolean
    ' The cached row data for this household and kind may be Nothing. In that case blnUpdateAccept
    ' stays True and the amount columns are left out of the SQL.
    Dim dtiSrc As frm受付一括系ベース.DataInfo = Me.GetListDataInfo(lngFamily, intKind)

    Dim blnUpdateAccept As Boolean = True
    If Not dtiSrc Is Nothing Then
        blnUpdateAccept = Me.IsUpdateAccept(dtiSrc.進捗状況I)
    End If

    ' If the transaction cannot start, blnResult stays False, so no SQL runs and execution goes
    ' straight to the rollback at the end.
    Dim blnResult As Boolean = gobjDB.DbBeginTrans()
    If blnResult = False Then
        mdlメイン.メッセージ表示_エラー("登録準備中にエラーが発生しました。" & gobjDB.エラー内容, "")
    End If

    Dim strSQL As String
    Dim progress As ProgressCode
    Dim datTemp As DateTime
    Dim datNow As DateTime
    ' The statement is built by concatenation: string values escape single quotes by doubling
    ' them, and numeric values are appended with ToString.
    If blnResult Then
        strSQL = "UPDATE "
        strSQL &= gobjDBRelate.TableAccept("定額給付情報")
        ' When GetValueProgress returns None, the record keeps its current status and no date
        ' columns are written.
        progress = Me.GetValueProgress(ProgressCode.審査P, dtiSrc)
        If progress = ProgressCode.None Then
            strSQL &= " SET [状態フラグ]=" & CInt(dtiSrc.進捗状況I).ToString
        Else
            strSQL &= " SET [状態フラグ]=" & CInt(progress).ToString
            ' Accept fields are written only when the status changes, a real accept date exists,
            ' and IsUpdateAccept allows it for the current progress.
            If datAccept <> DateTime.MinValue Then
                If blnUpdateAccept = True Then
                    strSQL &= ",[受付日]=" & CDB.To日付型(datAccept)
                    strSQL &= ",[受付場所コード]='" & CStr(g受付場所コード).Replace("'", "''") & "'"
                    strSQL &= ",[受付端末]='" & gobjIni情報.端末名称.Replace("'", "''") & "'"
                End If
            End If
            If progress = ProgressCode.審査P Then
                '審査日
                If datExamine < DateTime.MaxValue AndAlso datExamine > DateTime.MinValue Then
                    ' The review timestamp takes the entered date and adds the current time of
                    ' day. For example, day D with the clock at 14:05:09.120 gives D 14:05:09.120.
                    datNow = DateTime.Now
                    datTemp = datExamine.Date
                    datTemp = datTemp.AddHours(datNow.Hour)
                    datTemp = datTemp.AddMinutes(datNow.Minute)
                    datTemp = datTemp.AddSeconds(datNow.Second)
                    datTemp = datTemp.AddMilliseconds(datNow.Millisecond)
                    strSQL &= ",[審査日]=" & CDB.To日付型(datExamine)
                    strSQL &= ",[審査日時]=" & gobjDBRelate.GetSqlDateTimeValue(datTemp)
                Else
                    '審査日が入力されない場合は現在日付を設定
                    strSQL &= ",[審査日]=" & CDB.To日付型(mServerNow)
                    ' A hidden review box (MaxValue) falls here and uses the server's current date
                    ' and time instead.
                    strSQL &= ",[審査日時]=" & SQL_SERVER_NOW
                End If

                strSQL &= ",[審査結果]='0'" '0を登録

            End If
        End If
        'カレント給付額を更新する
        If Not dtiSrc Is Nothing AndAlso Not dtiSrc.給付額I Is Nothing Then
            ' The total amount and household count are recomputed from the cached data and
            ' overwrite the stored values.
            strSQL &= ",[給付額計]=" & GetValuePaySum(dtiSrc.世帯人数I, dtiSrc.給付額I, dtiSrc.給付辞退B).ToString
            strSQL &= ",[世帯人数]=" & GetValueTargetCount(dtiSrc.世帯人数I, dtiSrc.給付額I).ToString
        End If

        ' The row is identified by system mode, nationality kind and household code together.
        strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
        strSQL &= " AND [国籍区分]=" & intKind.ToString
        strSQL &= " AND [世帯コード]=" & lngFamily.ToString
        strSQL &= ";"
        blnResult = gobjDB.DbExecute(strSQL, 60)
        If blnResult = False Then
            メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If

        If blnResult Then
            ' The history row is inserted inside the same transaction, so it commits or rolls back
            ' together with the update.
            blnResult = gobjHistory.InsertHistoryProvision(gSystemMode, intKind, lngFamily, HistoryAction.UPDATE)
            If blnResult = False Then
                メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjHistory.ErrorMessage, "")
            End If
        End If

    End If
    If blnResult Then
        ' A failure at any earlier step skips the commit and reaches the rollback below.
        blnResult = gobjDB.DbCommitTrans()
        If blnResult = False Then
            メッセージ表示_エラー("登録処理中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If
    End If
    If blnResult = False Then
        gobjDB.DbRollbackTrans()
    End If

    Return blnResult
End Function

''' <summary>
''' 受付日取得処理
''' </summary>
Private Function GetValueAcceptDate() As DateTime
    ' A hidden accept box returns the failure sentinel, which makes registration stop with no
    ' message.
    If Me.txtAcceptDate.Visible = False Then
        Return DateTime.MinValue
    End If

    Dim datValue As DateTime
    Dim strValue As String = Me.txtAcceptDate.Text.Trim

    If strValue.Length < 1 Then
        Call メッセージ表示_警告(Me.lblH_AcceptDate.Text & "を入力してください。", "")
        Call Me.txtAcceptDate.Select()
        Return DateTime.MinValue
    End If

    '存在しない日付のチェック
    datValue = DateTime.MinValue
    If C日付.TryParse(strValue, datValue) = False Then
        Call メッセージ表示_警告("日付として使用できない形式の" & Me.lblH_AcceptDate.Text & "が入力されています。", "")
        Call Me.txtAcceptDate.Select()
        Return DateTime.MinValue
    End If

    ' Dates earlier than DATE_DATUM are rejected, and the warning shows that limit in Japanese-era
    ' form.
    If datValue < DATE_DATUM Then
        Call メッセージ表示_警告(C日付.和暦変換(DATE_DATUM, "gy年M月d日") & _
                            "より前の" & Me.lblH_AcceptDate.Text & "は登録できません。", "")
        Call Me.txtAcceptDate.Select()
        Return DateTime.MinValue
    End If

    Return datValue
End Function

''' <summary>
''' 審査日取得処理
''' </summary>
Private Function GetValueExamineDate() As DateTime
    ' MaxValue here means the review date is not in use, which is distinct from the MinValue
    ' returned on failed validation.
    If Me.txtExamineDate.Visible = False Then
        Return DateTime.MaxValue
    End If

    Dim datValue As DateTime
    Dim strValue As String = Me.txtExamineDate.Text.Trim

    If strValue.Length < 1 Then
        Call メッセージ表示_警告(Me.lblH_ExamineDate.Text & "を入力してください。", "")
        Call Me.txtExamineDate.Select()
        Return DateTime.MinValue
    End If

    '存在しない日付のチェック
    datValue = DateTime.MinValue
    If C日付.TryParse(strValue, datValue) = False Then
        Call メッセージ表示_警告("日付として使用できない形式の" & Me.lblH_ExamineDate.Text & "が入力されています。", "")
        Call Me.txtExamineDate.Select()
        Return DateTime.MinValue
    End If

    If datValue < DATE_DATUM Then
        Call メッセージ表示_警告(C日付.和暦変換(DATE_DATUM, "gy年M月d日") & _
                            "より前の" & Me.lblH_ExamineDate.Text & "は登録できません。", "")
        Call Me.txtExamineDate.Select()
        Return DateTime.MinValue
    End If

    Return datValue
End Function

''' <summary>
''' カレンダー表示サブ
''' </summary>
''' <param name="sender"></param>
''' <param name="e"></param>
Private Sub btnCalendar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcceptDate.Click, btnExamineDate.Click
    Dim txt As TextBoxDate = Nothing
    ' One handler serves both calendar buttons; the sender decides which date box it reads and
    ' writes.
    If sender.Equals(Me.btnAcceptDate) Then
        txt = Me.txtAcceptDate
    ElseIf sender.Equals(Me.btnExamineDate) Then
        txt = Me.txtExamineDate
    End If

    If txt Is Nothing Then
        Exit Sub
    End If

    Dim strValue As String = txt.Text.Trim
    Dim datValue As DateTime = DateTime.Now
    Dim frmCal As frmカレンダー = Nothing
    frmCal = New frmカレンダー
    ' The calendar is preset only when the box holds a parsable date.
    If C日付.TryParse(strValue, datValue) Then
        frmCal.選択日付 = datValue
    End If
    If frmCal.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        txt.Text = C日付.和暦変換(frmCal.選択日付, "gy年M月d日")
    End If
    frmCal.Dispose()
    frmCal = Nothing
End Sub

''' <summary>
''' 対象進捗状況かを返します。
''' </summary>
''' <param name="intProgress"></param>
''' <returns></returns>
Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
    ' Only progress codes from 未申請 to 入力完了 inclusive are treated as targets for this screen.
    If CInt(intProgress) < ProgressCode.未申請 OrElse CInt(intProgress) > ProgressCode.入力完了 Then
        Return False
    End If

    Return True
End Function

''' <summary>
''' システムモードによる画像設定
''' </summary>
Protected Overrides Sub SetModeImage()
    ' Button background images follow the system mode, using the 臨時 set for the temporary benefit
    ' and the 子育て set for every other mode.
    If mdlメイン.gSystemMode = mdlメイン.emSystem.臨時給付 Then
        Me.btnAcceptDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd登録.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd全件クリア.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd削除.BackgroundImage = My.Resources.臨時画面戻るボタン背景

        Me.btnAcceptDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Me.btnExamineDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
    Else
        Me.btnAcceptDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
        Me.cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        Me.cmd登録.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        Me.cmd全件クリア.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        Me.cmd削除.BackgroundImage = My.Resources.子育て画面戻るボタン背景

        Me.btnAcceptDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
        Me.btnExamineDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
    End If
End Sub
End Class
