' Builds a list of households in the grid, then writes up to three dates (acceptance, examination,
' bank-info registration) to every listed household in one bulk update. Pressing Enter in the
' barcode box passes the barcode box, grid and register button to DoSearch. cmd登録_Click validates
' the dates with GetInputValueDate and asks for confirmation. 給付情報更新 then walks the grid rows and
' calls UpdateDB for each row, keyed on the household code in column 7 and the kind in column 10.
' Each UpdateDB call runs its own transaction covering the UPDATE and a history insert. The three
' mIsSet flags make each date box fill in today's date only on its first focus, and Form_Load and
' the clear-all button reset them.
Option Strict On
Option Explicit On

''' <summary>
''' The three mIsSet flags are always reset together with the three date boxes being emptied, so the
''' next focus on each box fills in today's date again.
''' </summary>
Public Class frm受付日等一括修正

    ''' <summary>受付日の入力欄に今日の日付を設定済みかどうかのフラグ</summary>
    ''' <remarks>設定済みの場合にTrue</remarks>
    Private mIsSetAcceptDate As Boolean

    ''' <summary>審査日の入力欄に今日の日付を設定済みかどうかのフラグ</summary>
    ''' <remarks>設定済みの場合にTrue</remarks>
    Private mIsSetExamineDate As Boolean

    ''' <summary>口座情報入力日の入力欄に今日の日付を設定済みかどうかのフラグ</summary>
    ''' <remarks>設定済みの場合にTrue</remarks>
    Private mIsSetRegBankInfoDate As Boolean

#Region " 制御処理 "

    '==================================================================
    ' 機能：コマンドボタン　クリック処理
    ' 備考：メニューに戻る
    '==================================================================
    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub
    '==================================================================
    ' 機能：初期状態設定
    '==================================================================
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'フォントの設定
        Me.SetFontFamilyForPersonName()
        Me.SetFontForPersonNameListSheet(Me.elt一覧)

        'ソートイベントを定義
        AddHandler Me.elt一覧.ColumnHeaders.HeaderClick, AddressOf elt一覧_ColumnHeaders_HeadersClick

        'タイトル表示
        Select Case gSystemMode
            ' Modes 0 and 1 prefix the form title with the benefit name; any other mode replaces
            ' the whole title with the product name.
            Case 0
                Me.Text = "臨時福祉給付金 " & Me.Text
            Case 1
                Me.Text = "子育て世帯臨時特例給付金 " & Me.Text
            Case Else
                Me.Text = Application.ProductName
        End Select

        一覧１行高さ = Me.elt一覧.Rows(0).Height

        'データの初期化 並び替えも実行する
        一覧初期状態設定()

        '一覧を編集できないようにする
        elt一覧.Columns(9).Width = 1

        '入力項目初期化
        Me.txtBarcode.Text = String.Empty
        Me.txtAcceptDate.Text = String.Empty
        Me.txtExamineDate.Text = String.Empty
        Me.txtRegBankInfoDate.Text = String.Empty
        ' The flags are reset after the boxes are emptied, so the first GotFocus on each date box
        ' puts today's date in it.
        mIsSetAcceptDate = False
        mIsSetExamineDate = False
        mIsSetRegBankInfoDate = False


    End Sub

    ''' <summary>
    ''' Empties the grid and disables register and delete; cmd削除 is re-enabled only by elt一覧_Click.
    ''' </summary>
    Private Sub 一覧初期状態設定()
        '一覧行クリア
        Me.InitializeListData(Me.elt一覧, True)

        'ボタン一括制御
        Me.cmd登録.Enabled = False
        Me.cmd削除.Enabled = False

    End Sub

    '==================================================================
    ' 機能：登録　クリック処理
    '==================================================================
    Private Sub cmd登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd登録.Click

        Dim axis As Integer
        Dim intUpCount As Integer
        Dim strMsg As String
        Dim datAccept As DateTime
        Dim datExamine As DateTime
        Dim datRegBankInfo As DateTime

        '日付の取得
        datAccept = GetInputValueDate(Me.txtAcceptDate, Me.lblH_AcceptDate.Text)
        ' GetInputValueDate returns MaxValue after it has already shown a warning and moved focus,
        ' so the handler just stops. MinValue means the box was blank or hidden.
        If datAccept = DateTime.MaxValue Then Exit Sub

        datExamine = GetInputValueDate(Me.txtExamineDate, Me.lblH_ExamineDate.Text)
        If datExamine = DateTime.MaxValue Then Exit Sub

        datRegBankInfo = GetInputValueDate(Me.txtRegBankInfoDate, Me.lblH_RegBankInfoDate.Text)
        If datRegBankInfo = DateTime.MaxValue Then Exit Sub

        '入力なし
        If datAccept = DateTime.MinValue AndAlso datExamine = DateTime.MinValue AndAlso datRegBankInfo = DateTime.MinValue Then
            メッセージ表示_警告("日付を入力してください。", "")
            ' Runs only when all three dates are MinValue, meaning blank or hidden, so there is
            ' nothing to write.
            Return
        End If

        '登録件数取得
        更新件数カウント(Me.elt一覧, intUpCount, axis)

        'メッセージ
        strMsg = "受付日等の一括登録を行います。よろしいですか？"
        ' Only the dates actually entered are listed in the confirmation, each in Japanese-era
        ' format.
        If datAccept <> DateTime.MinValue Then
            strMsg &= vbCrLf & "　　" & lblH_AcceptDate.Text & "： " & C日付.和暦変換(datAccept, "gy年M月d日")
        End If
        If datExamine <> DateTime.MinValue Then
            strMsg &= vbCrLf & "　　" & lblH_ExamineDate.Text & "： " & C日付.和暦変換(datExamine, "gy年M月d日")
        End If
        If datRegBankInfo <> DateTime.MinValue Then
            strMsg &= vbCrLf & "　　" & lblH_RegBankInfoDate.Text & "： " & C日付.和暦変換(datRegBankInfo, "gy年M月d日")
        End If
        ' The count is shown in full-width digits, for example 12 becomes "１２" followed by 件.
        strMsg &= vbCrLf & "    登録件数： " & StrConv(intUpCount.ToString(), VbStrConv.Wide) & "件"

        ' strMsg is passed ByRef, and 給付情報更新 overwrites it with the completion text only on
        ' success. The information box therefore shows that text, and a failure shows the separate
        ' warning instead.
        If メッセージ表示_確認(strMsg, "") Then
            If 給付情報更新(strMsg, datAccept, datExamine, datRegBankInfo) Then
                メッセージ表示_情報(strMsg, "")
            Else
                メッセージ表示_警告("受付日等の一括更新中にエラーが発生しました。", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' 給付情報を更新します.
    ''' </summary>
    ''' <param name="strメッセージ">メッセージ文字列[OUT]</param>
    ''' <returns>正常終了の場合true,異常終了の場合false</returns>
    Private Function 給付情報更新(ByRef strメッセージ As String _
        , ByVal datAccept As DateTime _
        , ByVal datExamine As DateTime _
        , ByVal datRegBankInfo As DateTime) As Boolean

        ' Starts True, so rows with a blank column 7 are skipped without changing the result, and
        ' a grid with no filled rows reports success.
        Dim bolRet As Boolean = True
        Dim intRow As Integer
        Dim 仮予備台帳 As C選挙人台帳管理.st選挙人台帳

        仮予備台帳 = Nothing

        ' The form is disabled and shows a wait cursor while the rows are updated, so nothing can
        ' be edited mid-loop. Both are restored after the loop whatever the outcome.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        ' Each row gets its own UpdateDB call and its own transaction. Stopping at the first
        ' failure therefore leaves the rows before it already committed.
        For intRow = 0 To Me.elt一覧.MaxRows - 1

            If Me.elt一覧(7, intRow).Text <> String.Empty Then
                bolRet = UpdateDB(datAccept, datExamine, datRegBankInfo _
                    , CLng(Me.elt一覧(7, intRow).Text) _
                    , CInt(Me.elt一覧(10, intRow).Text))
            End If

            ' bolRet changes only on rows that have a household code, so the loop ends right after
            ' the first row whose update fails.
            If Not bolRet Then Exit For

        Next intRow

        Me.Enabled = True
        Me.Cursor = Cursors.Default

        ' The data-modified flag is cleared and the success text is set only when every processed
        ' row succeeded.
        If bolRet = True Then
            mblnデータ修正 = False
            strメッセージ = "受付日等の一括更新しました。"
        End If

        Return bolRet

    End Function

    ''' <summary>
    ''' 一覧シートの「ソート」クリックイベント
    ''' </summary>
    Private Sub elt一覧_ColumnHeaders_HeadersClick(ByVal sender As Object, _
    ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs)

        ' Three sort keys: the clicked column, then column 4 ascending, then column 1 ascending as
        ' tie-breakers.
        Dim arrSort(2) As GrapeCity.Win.ElTabelle.SortItem
        Dim sortItemListNo As GrapeCity.Win.ElTabelle.SortItem
        Dim sortItemBirthday As GrapeCity.Win.ElTabelle.SortItem
        Dim sortItemName As GrapeCity.Win.ElTabelle.SortItem

        ' mintソート済列 holds the column last sorted ascending. Clicking column 3 sorts it ascending
        ' and stores 3. Clicking it again sorts descending and stores -1. A third click sorts
        ' ascending again.
        If e.Column = mintソート済列 Then
            '昇順から降順
            mintソート済列 = -1
            sortItemName = New GrapeCity.Win.ElTabelle.SortItem(e.Column, _
                                                                False, _
                                                                GrapeCity.Win.ElTabelle.SortOrder.Descending)
        Else
            '降順から昇順
            mintソート済列 = e.Column
            sortItemName = New GrapeCity.Win.ElTabelle.SortItem(e.Column, _
                                                                False, _
                                                                GrapeCity.Win.ElTabelle.SortOrder.Ascending)
        End If
        sortItemBirthday = New GrapeCity.Win.ElTabelle.SortItem(4, _
                                                                False, _
                                                                GrapeCity.Win.ElTabelle.SortOrder.Ascending)
        sortItemListNo = New GrapeCity.Win.ElTabelle.SortItem(1, _
                                                                False, _
                                                                GrapeCity.Win.ElTabelle.SortOrder.Ascending)
        arrSort(0) = sortItemName
        arrSort(1) = sortItemBirthday
        arrSort(2) = sortItemListNo

        Me.elt一覧.Sort(arrSort)

    End Sub

    ''' <summary>
    ''' 一覧シート部クリック時の編集操作可否
    ''' </summary>
    Private Sub elt一覧_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles elt一覧.Click

        ' Delete is allowed only when the clicked row has text in column 1; a cleared or empty row
        ' disables it.
        If Me.elt一覧(1, elt一覧.ActivePosition.Row).Text <> String.Empty Then
            Me.cmd削除.Enabled = True
        Else
            Me.cmd削除.Enabled = False
        End If

    End Sub

    '==================================================================
    ' 機能：全件クリア　クリック処理
    '==================================================================
    Private Sub cmd全件クリア_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd全件クリア.Click

        ' Cancelling the confirmation leaves the grid and inputs untouched.
        If Not メッセージ表示_確認("一覧に表示されている内容はクリアされます。よろしいですか？", "") Then Return

        一覧１行高さ = Me.elt一覧.Rows(0).Height

        '一覧行クリア
        Me.一覧クリア(Me.elt一覧, 0, -1)

        一覧初期状態設定()

        '一覧を編集できないようにする
        elt一覧.Columns(9).Width = 1

        '入力項目初期化
        Me.txtBarcode.Text = String.Empty
        Me.txtAcceptDate.Text = String.Empty
        Me.txtExamineDate.Text = String.Empty
        Me.txtRegBankInfoDate.Text = String.Empty
        mIsSetAcceptDate = False
        mIsSetExamineDate = False
        mIsSetRegBankInfoDate = False

    End Sub

    '==================================================================
    ' 機能：削除　クリック処理
    '==================================================================
    Private Sub cmd削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd削除.Click

        ' Re-checks column 1 because the active row may differ from the one clicked when delete
        ' was enabled.
        If Me.elt一覧(1, elt一覧.ActivePosition.Row).Text <> String.Empty Then
            ' The household code in column 7 and the kind in column 10 are the same key pair that
            ' UpdateDB and GetListDataInfo use.
            If Not String.IsNullOrEmpty(Me.elt一覧(7, elt一覧.ActivePosition.Row).Text()) Then
                RemoveListDataInfo(CLng(Me.elt一覧(7, elt一覧.ActivePosition.Row).Text), _
                                   CInt(Me.elt一覧(10, elt一覧.ActivePosition.Row).Text) _
                                   )
            End If

            'elementの設定を解除する
            With Me.elt一覧
                ' Columns 1 to 9 of the active row are blanked and their background reset, but the
                ' row itself stays in the grid. With column 7 now empty, 給付情報更新 skips the row.
                .CellRange = New GrapeCity.Win.ElTabelle.Range(1, _
                                                               elt一覧.ActivePosition.Row, _
                                                               9, _
                                                               elt一覧.ActivePosition.Row)
                .CellText = String.Empty
                .CellBackColor = LumpListCellBackColor
            End With

        End If

    End Sub


    Private Sub txtBarcode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress

        Select Case e.KeyChar
            ' Only Enter starts a search; every other key is left to the text box.
            Case ChrW(Keys.Return)
                Me.DoSearch(Me.txtBarcode, Me.elt一覧, Me.cmd登録)
        End Select

    End Sub


    ''' <summary>
    ''' 日付入力欄にフォーカスが設定された時に呼ばれます.
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <remarks>日付入力欄に今日の日付を設定するフラグが設定されていない場合、今日の日付を設定します。</remarks>
    Private Sub txtDate_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles txtAcceptDate.GotFocus _
     , txtExamineDate.GotFocus _
     , txtRegBankInfoDate.GotFocus

        ' The sender decides which box and flag apply. Each box is auto-filled at most once until
        ' its flag is reset, so a box the user empties afterwards stays empty on later focus.
        If sender.Equals(Me.txtAcceptDate) Then
            'フラグが設定されていない場合、テキストボックスに日付を設定します。
            If Not mIsSetAcceptDate Then
                ' Text already in the box is kept, but the flag is still set, so today's date is
                ' never filled in for that box later.
                If String.IsNullOrEmpty(Me.txtAcceptDate.Text.Trim()) Then
                    Me.txtAcceptDate.Text = C日付.和暦変換(DateTime.Now, "gy年M月d日")
                End If

                mIsSetAcceptDate = True
            End If
        ElseIf sender.Equals(Me.txtExamineDate) Then
            'フラグが設定されていない場合、テキストボックスに日付を設定します。
            If Not mIsSetExamineDate Then
                If String.IsNullOrEmpty(Me.txtExamineDate.Text.Trim()) Then
                    Me.txtExamineDate.Text = C日付.和暦変換(DateTime.Now, "gy年M月d日")
                End If

                mIsSetExamineDate = True
            End If
        ElseIf sender.Equals(Me.txtRegBankInfoDate) Then
            'フラグが設定されていない場合、テキストボックスに日付を設定します。
            If Not mIsSetRegBankInfoDate Then
                If String.IsNullOrEmpty(Me.txtRegBankInfoDate.Text.Trim()) Then
                    Me.txtRegBankInfoDate.Text = C日付.和暦変換(DateTime.Now, "gy年M月d日")
                End If

                mIsSetRegBankInfoDate = True
            End If
        End If
    End Sub


    ''' <summary>
    '''カレンダーの「クリック」イベント
    ''' </summary>
    Private Sub btnCalendar_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btnAcceptDate.Click _
     , btnExamineDate.Click _
     , btnRegBankInfoDate.Click

        Dim txt As TextBoxDate = Nothing
        Dim strTarget As String
        Dim datResult As DateTime
        Dim frmCal As frmカレンダー

        ' Each calendar button maps to its own date box; any other sender is ignored.
        If sender.Equals(Me.btnAcceptDate) Then
            txt = Me.txtAcceptDate
        ElseIf sender.Equals(Me.btnExamineDate) Then
            txt = Me.txtExamineDate
        ElseIf sender.Equals(Me.btnRegBankInfoDate) Then
            txt = Me.txtRegBankInfoDate
        Else
            Return
        End If

        strTarget = txt.Text.Trim()
        ' The calendar's 選択日付 is set only when the box's current text parses as a date. Otherwise
        ' the calendar keeps its own default.
        datResult = DateTime.Now
        frmCal = New frmカレンダー
        If C日付.TryParse(strTarget, datResult) Then
            frmCal.選択日付 = datResult
        End If

        ' The box is overwritten only when the calendar closes with OK, and the chosen date is
        ' written in Japanese-era format.
        If frmCal.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txt.Text = C日付.和暦変換(frmCal.選択日付, "gy年M月d日")

        End If
        ' The dialog was shown with ShowDialog, so it is disposed explicitly here.
        frmCal.Dispose()
        frmCal = Nothing
    End Sub

    ''' <summary>
    ''' 指定された日付入力欄から日付を取得します.
    ''' </summary>
    ''' <param name="txtDateInput">日付入力欄</param>
    ''' <param name="strDateName">日付の名称</param>
    ''' <returns>正常に処理された場合は入力された日付、日付が未入力の場合は MinValue、異常な日付入力の場合は MaxValue</returns>
    Private Function GetInputValueDate(ByRef txtDateInput As TextBoxDate, ByRef strDateName As String) As DateTime
        ' A hidden box counts as not entered, the same as a blank one, and returns MinValue.
        If Not txtDateInput.Visible Then Return DateTime.MinValue

        Dim datResult As DateTime
        Dim strDateInput As String

        strDateInput = txtDateInput.Text.Trim()
        If String.IsNullOrEmpty(strDateInput) Then Return DateTime.MinValue

        datResult = DateTime.MinValue

        ' 文字列を日付に変換
        If Not C日付.TryParse(strDateInput, datResult) Then
            メッセージ表示_警告(String.Concat("日付として使用できない形式の", _
                                    strDateName, "が入力されています。"), "")
            ' Focus is moved to the bad box before returning the MaxValue sentinel, so the user
            ' can correct it at once.
            txtDateInput.Select()
            Return DateTime.MaxValue
        End If

        ' Dates earlier than DATE_DATUM are rejected the same way as unparsable text. The warning
        ' shows DATE_DATUM in Japanese-era format.
        If datResult < DATE_DATUM Then
            メッセージ表示_警告(String.Concat(
                                C日付.和暦変換(DATE_DATUM, "gy年M月d日"), _
                                "より前の", _
                                strDateName, _
                                "は登録できません。"), "")
            txtDateInput.Select()
            Return DateTime.MaxValue
        End If

        Return datResult
    End Function

    ''' <summary>
    ''' データベースを更新する
    ''' </summary>
    ''' <param name="datAccept">受付日（日付型）[IN]</param>
    ''' <param name="datExamine">審査日（日付型）[IN]</param>
    ''' <param name="datRegBankInfo">口座情報登録日（日付型）[IN]</param>
    ''' <param name="lngFamily">世帯コード(long)[IN]</param>
    ''' <param name="intKind">国籍区分(int)[IN]</param>
    ''' <returns>True：成功</returns>
    Private Function UpdateDB(ByRef datAccept As DateTime _
        , ByRef datExamine As DateTime _
        , ByRef datRegBankInfo As DateTime _
        , ByRef lngFamily As Long _
        , ByRef intKind As Integer _
        ) As Boolean

        Dim dataInfo As frm受付一括系ベース.DataInfo
        Dim bolRet As Boolean = True
        Dim bolIsAcceptDate As Boolean
        Dim bolIsExamineDate As Boolean
        Dim bolIsRegBankInfoDate As Boolean

        ' Looks up the row's stored data by household code and kind. If the lookup returns
        ' Nothing, all three flags stay False and the method returns True without touching the
        ' database.
        dataInfo = GetListDataInfo(lngFamily, intKind)

        bolIsAcceptDate = False
        bolIsExamineDate = False
        bolIsRegBankInfoDate = False

        If Not dataInfo Is Nothing Then
            ' A column is written only when a real date was entered and the stored date in
            ' DataInfo is not MinValue. For example, an entered acceptance date is not written for
            ' a household whose 受付日D is MinValue.
            bolIsAcceptDate = Not (datAccept = DateTime.MaxValue OrElse datAccept = DateTime.MinValue OrElse dataInfo.受付日D = DateTime.MinValue)
            bolIsExamineDate = Not (datExamine = DateTime.MaxValue OrElse datExamine = DateTime.MinValue OrElse dataInfo.審査日D = DateTime.MinValue)
            bolIsRegBankInfoDate = Not (datRegBankInfo = DateTime.MaxValue OrElse datRegBankInfo = DateTime.MinValue OrElse dataInfo.口座情報登録日D = DateTime.MinValue)
        End If

        ' Nothing to write counts as success, and no transaction is opened.
        If Not bolIsAcceptDate AndAlso Not bolIsExamineDate AndAlso Not bolIsRegBankInfoDate Then Return bolRet

        'トランザクション開始
        bolRet = gobjDB.DbBeginTrans()
        ' A failed begin is reported here. bolRet stays False, so the update is skipped and the
        ' rollback at the end still runs.
        If bolRet = False Then
            Me.ShowErrorMessageDB("登録準備中にエラーが発生しました。", gobjDB.エラー内容)
        End If

        If bolRet = True Then

            'データベース更新
            Dim sqlWork As String
            ' Starts as Nothing, and a comma is added only once something is already in it. With
            ' just the examination and bank dates selected, the result is
            ' "[審査日]=…,[審査日時]=…,[口座情報登録日]=…".
            Dim strUpdateValues As String = Nothing

            If bolIsAcceptDate Then
                If Not String.IsNullOrEmpty(strUpdateValues) Then
                    strUpdateValues &= ","
                End If
                strUpdateValues &= "[受付日]=" & CDB.To日付型(datAccept)
            End If

            ' The examination timestamp is the entered date with its own time removed, plus the
            ' current clock time to the millisecond. Entering a date while the clock reads
            ' 14:05:30.250 stores that date at 14:05:30.250.
            Dim datExamineWithTime As DateTime
            If bolIsExamineDate Then
                Dim dtNow As DateTime = DateTime.Now

                ' 時刻を削除した審査日
                datExamineWithTime = datExamine.Date
                ' 時刻を付与する
                datExamineWithTime = datExamineWithTime.AddHours(dtNow.Hour)
                datExamineWithTime = datExamineWithTime.AddMinutes(dtNow.Minute)
                datExamineWithTime = datExamineWithTime.AddSeconds(dtNow.Second)
                datExamineWithTime = datExamineWithTime.AddMilliseconds(dtNow.Millisecond)

                If Not String.IsNullOrEmpty(strUpdateValues) Then
                    strUpdateValues &= ","
                End If
                ' [審査日] gets the date through CDB.To日付型, while [審査日時] gets the combined timestamp
                ' through GetSqlDateTimeValue.
                strUpdateValues &= "[審査日]=" & CDB.To日付型(datExamine)
                strUpdateValues &= ",[審査日時]=" & gobjDBRelate.GetSqlDateTimeValue(datExamineWithTime)
            End If

            If bolIsRegBankInfoDate Then
                If Not String.IsNullOrEmpty(strUpdateValues) Then
                    strUpdateValues &= ","
                End If
                strUpdateValues &= "[口座情報登録日]=" & CDB.To日付型(datRegBankInfo)
            End If

            ' Exactly one record is targeted, matching system mode, kind and household code. The
            ' numeric keys are concatenated as text.
            sqlWork = "UPDATE " & gobjDBRelate.TableAccept("定額給付情報") & " SET "
            sqlWork &= strUpdateValues
            sqlWork &= " WHERE [種別コード]=" & gSystemMode.ToString()
            sqlWork &= " AND [国籍区分]=" & intKind.ToString()
            sqlWork &= " AND [世帯コード]=" & lngFamily.ToString()
            sqlWork &= ";"

            bolRet = gobjDB.DbExecute(sqlWork, 60)

            If bolRet = False Then
                Me.ShowErrorMessageDB("登録中にエラーが発生しました。", gobjDB.エラー内容)
            End If

            '更新履歴書込
            If bolRet = True Then
                ' The history row is written inside the same transaction and only after the UPDATE
                ' succeeds, so the record change and its history commit or roll back together.
                bolRet = gobjHistory.InsertHistoryProvision(gSystemMode, _
                                             intKind, lngFamily, HistoryAction.UPDATE)

                If bolRet = False Then
                    Me.ShowErrorMessageDB("登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
                End If
            End If

        End If

        ' The commit is attempted only when the begin, the update and the history insert all
        ' succeeded.
        If bolRet = True Then
            'トランザクション終了
            bolRet = gobjDB.DbCommitTrans()
            If bolRet = False Then
                Me.ShowErrorMessageDB("登録処理中にエラーが発生しました。", gobjDB.エラー内容)
            End If

        End If

        ' Any False result rolls the transaction back, whether it came from the begin, the update,
        ' the history insert or the commit itself.
        If bolRet = False Then
            'トランザクション中止
            gobjDB.DbRollbackTrans()

        End If

        Return bolRet
    End Function

#End Region

    ''' <summary>
    ''' モード別に表示項目を変更する
    ''' </summary>
    Protected Overrides Sub SetModeImage()
        ' Mode 0 uses the 臨時 images, and every other mode gets the 子育て images; unlike the title,
        ' there is no third branch.
        If gSystemMode = 0 Then
            Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd登録.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd全件クリア.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd削除.BackgroundImage = My.Resources.臨時画面戻るボタン背景

            Me.btnAcceptDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.btnExamineDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.btnRegBankInfoDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択

        Else
            Me.cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd登録.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd全件クリア.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd削除.BackgroundImage = My.Resources.子育て画面戻るボタン背景

            Me.btnAcceptDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.btnExamineDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.btnRegBankInfoDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択

        End If
    End Sub

End Class
