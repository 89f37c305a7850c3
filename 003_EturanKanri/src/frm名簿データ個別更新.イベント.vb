' Drives the individual roster-record screen: search by criteria, show one person's record, then
' edit and update it or delete it. Form_Load disables the form and picks panels by gSystemMode,
' and Form_Shown loads selection items, clears the form, attaches change handlers to every panel
' and re-enables it. Search and update build a nine-slot criterion array and pass it to doSearch.
' The shared state is mFormState and mFlagEdited: clear resets both, change handlers raise the
' flag only in editing states, and clear, back and closing ask before discarding edits. Delete
' writes a history row and removes the record inside one database transaction.
Partial Public Class frm名簿データ個別更新
    Inherits frm名簿データ個別更新ベース

#Region "フォーム初期化"
    ''' <summary>
    ''' フォームの背景画像、項目色を現在のシステムモードに対応する状態にする
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetModeImage()
        'フォーム背景色
        COLOR_NORMAL = Me.BackColor
        ' Show-only mode keeps the form's own background colour, while modify and add-new mode get
        ' fixed ARGB colours.
        COLOR_SHOWONLY = Me.BackColor
        COLOR_MODIFY = Color.FromArgb(255, 204, 255, 153)
        COLOR_ADDNEW = Color.FromArgb(255, 254, 235, 97)

        'デフォルトの色を保持
        SaveControlBackColor()

        'まず一度クリア
        clear(True)

        '個別に画像設定
        If gSystemMode = cモード.臨時給付金 Then
            '画像の指定
            btnSearch.BackgroundImage = My.Resources.臨時画面検索ボタン
            ' Both branches assign images to the same list of buttons and differ only in the
            ' resource set, so a new button must be added to both.
            btnSearchAgain.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnC_PersonBD.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_ResideStartDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_ResideEndDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_DeleteDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_DeleteInformDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_StayStartDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_StayStartInformDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_RegistrantDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_RegistrantInformDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnC_ModifyDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            btnClear.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnActionUpdate.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnActionDelete.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            btnActionCancel.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            '画像の指定
            btnSearch.BackgroundImage = My.Resources.子育て画面検索ボタン
            ' Any mode other than 臨時給付金 falls through to the 子育て resource set.
            btnSearchAgain.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnC_PersonBD.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_ResideStartDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_ResideEndDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_DeleteDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_DeleteInformDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_StayStartDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_StayStartInformDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_RegistrantDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_RegistrantInformDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnC_ModifyDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            btnClear.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnActionUpdate.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnActionDelete.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            btnActionCancel.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub

#End Region

#Region "イベントハンドラ"

    '**************** 閉じる,削除,クリア,検索,更新　***************

    ''' <summary>
    ''' 検索画面に戻るボタンのクリックイベント。検索画面へ戻る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnActionCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActionCancel.Click
        ' Close raises Form_FormClosing, which can cancel the close when unsaved edits exist.
        Me.Close()
    End Sub

    ''' <summary>
    ''' 削除ボタンのクリックイベント。個人情報削除処理を行い、成功した場合、画面を初期化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnActionDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActionDelete.Click
        ' deleteDB also returns False when the state is wrong, the user declines or a database
        ' step fails, and the screen is then left untouched; clear(False) keeps the person key
        ' fields.
        If deleteDB() Then
            '削除成功時のみ画面をクリア
            clear(False)
        End If
    End Sub

    ''' <summary>
    ''' 更新ボタンのクリックイベント。入力値チェック後、データベースを更新する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnActionUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActionUpdate.Click
        Dim doneUpdate As Boolean = False
        ' Only Shown_Modify acts, so the button does nothing in any other state.
        Select Case mFormState
            Case FormState.Shown_Modify
                ' Success moves the state back to a search-wait state and rebuilds a minimal
                ' criterion so the saved record is reloaded from the database.
                doneUpdate = updateDB()
                If doneUpdate Then
                    '更新完了:更新したデータの再表示
                    mFormState = FormState.SearchWait_Modify '再検索実行でEditingに戻る

                    'doSearchするための引数を作成
                    Dim criterion(8) As String
                    Dim i As Integer
                    ' Every slot starts as an empty string, because doSearch gets the same
                    ' nine-slot layout as btnSearch_Click and empty means no condition.
                    For i = 0 To 8
                        criterion(i) = String.Empty
                    Next
                    If rdoNationality0.Checked Then
                        criterion(1) = 0.ToString()
                    ElseIf rdoNationality1.Checked Then
                        criterion(1) = 1.ToString()
                    End If
                    ' Only the person number and the nationality are re-sent, e.g. number "123"
                    ' with rdoNationality1 gives criterion(0)="123", criterion(1)="1" and all
                    ' other slots empty.
                    criterion(0) = txtPersonNo.Text.Trim()

                    doSearch(criterion)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' クリアボタンのクリックイベント。編集中内容があればメッセージを出してクリア実行
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' The prompt appears only in states above SearchWait_Modify with the edit flag set;
        ' Button2 (No) is the default, so pressing Enter keeps the edits.
        If mFormState > FormState.SearchWait_Modify AndAlso mFlagEdited Then
            If MessageBox.Show("編集後、保存されていない情報があります。" & vbCrLf & vbCrLf & "変更を破棄しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                '全クリア
                clear(True)
            Else
                ' Answering No leaves the form and the focus as they are.
                Exit Sub
            End If
        Else
            '全クリア
            clear(True)
        End If
        ' Focus returns to the first key field whichever branch cleared the form.
        txtPersonNo.Focus()
    End Sub

    ''' <summary>
    ''' 検索するボタンのクリックイベント。入力値チェック後、検索を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Slot layout: 0 person number, 1 nationality, 2 family code, 3 barcode, 4 name, 5 kana
        ' name, 6 sex code, 7 birth date, 8 relation.
        Dim criterion(8) As String
        Dim i As Integer
        For i = 0 To 8
            criterion(i) = String.Empty
        Next
        ' num is reused for both the person number and the family code checks.
        Dim num As Long = Long.MinValue
        Dim dtWk As Date = Date.MinValue
        Dim strWk As String

        '国籍区分
        If rdoNationality0.Checked Then
            criterion(1) = 0.ToString()
        ElseIf rdoNationality1.Checked Then
            criterion(1) = 1.ToString()
        End If

        '個人番号
        strWk = txtPersonNo.Text.Trim
        If strWk.Length > 0 Then
            ' The value is stored as num.ToString, so it is normalised, e.g. "00123" is sent as
            ' "123"; a non-numeric value stops the search and selects the field.
            If Not Long.TryParse(strWk, num) Then
                ShowErrorMessageInput(lblH_PersonNo.Text & "には数字を入力してください。")
                txtPersonNo.Select()
                Exit Sub
            End If
            criterion(0) = num.ToString()
        End If

        '世帯コード
        strWk = txtFamilyCode.Text.Trim
        If strWk.Length > 0 Then
            If Not Long.TryParse(strWk, num) Then
                ShowErrorMessageInput(lblH_FamilyCode.Text & "には数字を入力してください。")
                txtFamilyCode.Select()
                Exit Sub
            End If
            criterion(2) = num.ToString()
        End If

        '生年月日
        strWk = txtPersonBD.Text.Trim()
        If strWk.Length > 0 Then
            ' An unparseable birth date stops the search with a message and selects the field.
            If Not C日付.TryParse(strWk, dtWk) Then
                ShowErrorMessageInput(btnC_PersonBD.Text.Trim() & "に日付として使用できない値が入力されています。")
                txtPersonBD.Select()
                Exit Sub
            End If
            '最終一字が「年」なら年別、「月」なら年月別で検索する
            Select Case strWk.Chars(strWk.Length - 1)
                ' The last character sets the precision: an entry ending in 年 sends only yyyy, one
                ' ending in 月 sends yyyyMM, and anything else sends the full yyyyMMdd.
                Case "年"c
                    criterion(7) = C日付.西暦変換(dtWk, "yyyy")
                Case "月"c
                    criterion(7) = C日付.西暦変換(dtWk, "yyyyMM")
                Case Else
                    criterion(7) = C日付.西暦変換(dtWk, "yyyyMMdd")
            End Select
        End If

        'バーコード
        criterion(3) = txtBarcode.Text.Trim()

        'カナ氏名（半角カナ変換)
        criterion(5) = StrConv(txtPersonNameKana.Text, VbStrConv.Narrow Or VbStrConv.Katakana)

        ' Trimming after the narrow conversion also removes spaces that were full-width in the
        ' input.
        criterion(5) = criterion(5).Trim
        criterion(4) = txtPersonName.Text.Trim

        '性別
        If cmbPersonSex.SelectedIndex > 0 Then
            ' Index 0 counts as no sex selected, so only later items give a code.
            criterion(6) = CType(cmbPersonSex.SelectedItem, ComboItemAttribute).Code
        End If

        '続柄
        criterion(8) = txtRelation.Text.Trim

        'チェック
        Dim isAnythingInput As Boolean = False
        ' Nationality is always set by the radio buttons and sex alone is not accepted, so slots 1
        ' and 6 are skipped; the loop stops at the first non-empty slot.
        For i = 0 To 8
            If i <> 1 AndAlso i <> 6 Then  '国籍区分と性別は排除
                isAnythingInput = criterion(i).Length > 0
                If isAnythingInput Then
                    Exit For
                End If
            End If
        Next
        If Not isAnythingInput Then
            ' When only sex was chosen, the message asks for a condition other than sex.
            If criterion(6).Length > 0 Then
                ShowErrorMessageInput(lblH_PersonSex.Text & "以外にも" & btnSearch.Text & "条件を入力してください。")
            Else
                ShowErrorMessageInput(btnSearch.Text & "条件を入力してください。")
            End If
            txtPersonNo.Focus()
            Exit Sub
        End If

        doSearch(criterion)
        ' doSearch can hide or disable the search panel and take the focus from btnSearch, so
        ' focus falls back to an editable person number box or else to the back button.
        If Not btnSearch.CanFocus Then
            '子要素がすべて非表示or使用不可への変更でbtnSearchに合わせていたフォーカスが失効した場合の処理
            If txtPersonNo.CanFocus AndAlso Not txtPersonNo.ReadOnly Then
                txtPersonNo.Focus()
            ElseIf btnSearchAgain.CanFocus Then
                btnSearchAgain.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' 検索画面に戻るボタンのクリックイベント。検索画面に戻る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSearchAgain_Click(sender As Object, e As EventArgs) Handles btnSearchAgain.Click
        ' Same discard check as btnClear_Click, but clear(False) keeps the person key panel so the
        ' previous conditions stay for the next search.
        If mFormState > FormState.SearchWait_Modify AndAlso mFlagEdited Then
            If MessageBox.Show("編集後、保存されていない情報があります。" & vbCrLf & vbCrLf & "変更を破棄しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                '全クリアでなく戻ってフォーカス処理
                clear(False)
            Else
                Exit Sub
            End If
        Else
            '全クリアでなく戻ってフォーカス処理
            clear(False)
        End If
        ' The cursor goes back to the person number after any discard.
        txtPersonNo.Select()
    End Sub

    '**************** 追加項目　***************

    ''' <summary>
    ''' 追加項目チェックボックスでのEnterキーイベント。選択状況を切り替える
    ''' </summary>
    ''' <param name="sender">CheckBox</param>
    ''' <param name="e">KeyEventArgs</param>
    ''' <remarks></remarks>
    Private Sub chkCondition_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkConditionDV.KeyDown, chkConditionUnderCare.KeyDown
        ' KeyData matches plain Enter only, so Enter with a modifier key does not toggle.
        Select Case e.KeyData
            Case Keys.Enter
                Dim chk As CheckBox = DirectCast(sender, CheckBox)
                ' Enter toggles the box in the same way a Space press or a click would.
                chk.Checked = Not chk.Checked
        End Select
    End Sub

    '**************** 編集中内容の変更の検知　***************

    ''' <summary>
    ''' データに編集中の更新があればフラグを立てる
    ''' </summary>
    ''' <param name="sender">対象コントロール</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub EditControl_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changes raised while searching, loading or clearing do not count as edits.
        If mFormState <= FormState.SearchWait_Modify Then
            '検索結果から遷移した後、編集中でない段階のイベントを捉えない
            Exit Sub
        End If

        If Not mFlagEdited Then
            mFlagEdited = True
        End If
    End Sub

    ''' <summary>
    ''' データに編集中の更新があればフラグを立てる（ItemCheckedでなくItemCheckを処理）
    ''' </summary>
    ''' <param name="sender">対象コントロール</param>
    ''' <param name="e">ItemCheckEventArgs</param>
    ''' <remarks>追加項目のチェック有無が切り替わる時のみ項目の選択状態を設定する</remarks>
    Private Sub EditControl_ChangedCheckItem(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' EditControl_Changed ignores its event argument, so passing Nothing is enough.
        EditControl_Changed(sender, Nothing)

        ' ItemCheck fires before the item changes, so CheckedItems.Count is still the old count
        ' and cntCur predicts the count afterwards; this check also runs in SearchWait_Modify,
        ' unlike the edit flag.
        If sender Is cltAddItem AndAlso mFormState >= FormState.SearchWait_Modify Then
            Dim cntOrg As Integer = cltAddItem.CheckedItems.Count
            Dim cntCur As Integer = cntOrg
            If e.CurrentValue <> CheckState.Checked And e.NewValue = CheckState.Checked Then
                cntCur += 1
            ElseIf e.CurrentValue = CheckState.Checked And e.NewValue <> CheckState.Checked Then
                cntCur -= 1
            End If
            ' Only crossing zero triggers the fixed-kind selection update, e.g. 0 to 1 checked
            ' calls it, while 2 to 1 does not.
            If (cntOrg <= 0 And cntCur > 0) OrElse (cntOrg > 0 And cntCur <= 0) Then
                setFixedKindItemSelect(isViewReadOnly, cntCur)
            End If
        End If
    End Sub

#End Region

#Region "フォームイベント"


    ''' <summary>
    ''' フォームが閉じる時、編集中の更新があればメッセージを表示
    ''' </summary>
    ''' <param name="sender">frm名簿データ個別更新</param>
    ''' <param name="e">FormClosingEventArgs</param>
    ''' <remarks></remarks>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any answer other than Yes cancels the close and keeps the form and its edits.
        If mFormState > FormState.SearchWait_Modify AndAlso mFlagEdited Then
            If MessageBox.Show("編集後、保存されていない情報があります。" & vbCrLf & vbCrLf & "変更を破棄してこの画面を終了しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ctrlキー押下イベント,データが検索されて表示されている時、Ctrlキーによって削除ボタンを表示する
    ''' </summary>
    ''' <param name="sender">frm名簿データ個別更新</param>
    ''' <param name="e">KeyEventArgs</param>
    ''' <remarks></remarks>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' While a record is shown and delete is enabled, holding Ctrl swaps the update button for
        ' the delete button.
        If mFormState > FormState.SearchWait_ShowOnly AndAlso e.Control AndAlso btnActionDelete.Enabled Then
            btnActionDelete.Visible = True
            btnActionUpdate.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Ctrlキー離脱イベント,削除ボタン表示時、Ctrlキーにより再び（更新用の）更新ボタンを表示する
    ''' </summary>
    ''' <param name="sender">frm名簿データ個別更新</param>
    ''' <param name="e">KeyEventArgs</param>
    ''' <remarks></remarks>
    Private Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Releasing Ctrl reverses the swap only when the delete button is currently showing.
        If e.KeyCode = Keys.ControlKey AndAlso btnActionDelete.Visible Then
            btnActionDelete.Visible = False
            btnActionUpdate.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' フォームのロードイベント　テキストにサブタイトルを付加、メッセージ表示によるフォーカス設定のためここでは非表示にする
    ''' </summary>
    ''' <param name="sender">frm名簿データ個別更新</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'タイトル
        Me.Text = Me.Text & " 個別変更"
        ' The title with the suffix is kept as the base for later title changes.
        FORM_TITLE_BASE = Me.Text

        'システムモードによる提供項目の固定型と児童版の切り替え
        pnlProvisionFixed.Visible = (gSystemMode = cモード.臨時給付金)
        pnlProvisionChild.Visible = (gSystemMode = cモード.子育て給付金)
        ' Only one provision panel is visible per mode, so the child panel takes the fixed panel's
        ' position.
        pnlProvisionChild.Location = pnlProvisionFixed.Location

        '追加項目の表示
        pnlAddItem.Visible = (gSystemMode = cモード.臨時給付金)

        '処理中カーソル
        Me.Enabled = False
        ' The form stays disabled with a wait cursor until Form_Shown finishes its setup.
        Me.Cursor = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' Formの表示イベント。項目初期化、全てのテキストボックスにTextChangedとKeyDownイベントを紐付ける
    ''' </summary>
    ''' <param name="sender">frm名簿データ個別更新</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        '選択項目の初期化
        Dim selectedAddNotExists As Boolean = initializeSelectItems()
        'フォームクリア
        clear(True)

        '各コンテナ内のコントロールにイベントを追加
        initializeEventHandleOnContainer(pnlPersonKey)
        ' Every panel gets the same edit-detection wiring, so a new panel with editable controls
        ' must be added here and in clear.
        initializeEventHandleOnContainer(pnlProvisionFixed)
        initializeEventHandleOnContainer(pnlProvisionChild)
        initializeEventHandleOnContainer(pnlCondition)
        initializeEventHandleOnContainer(pnlNowAddress)
        initializeEventHandleOnContainer(pnlForeigner)
        initializeEventHandleOnContainer(pnlRegistrant)
        initializeEventHandleOnContainer(pnlMoveAddress)
        initializeEventHandleOnContainer(pnlSendAddress)
        initializeEventHandleOnContainer(pnlAddItem)
        initializeEventHandleOnContainer(pnlModify)

        ' If selection item setup returns False, search and clear stay disabled so no search can
        ' be started.
        If Not selectedAddNotExists Then
            '検索ボタン、クリアボタンを使用不可にする
            btnSearch.Enabled = False
            btnClear.Enabled = False
        End If

        '処理中カーソル解除
        Me.Cursor = Cursors.Default
        ' Setup is done, so the cursor and input are released.
        Me.Enabled = True
    End Sub

#End Region

#Region "テキスト変更イベント"

    ''' <summary>
    ''' txtPersonBDのTextChangedイベント処理.入力された生年月日から年齢を表示する
    ''' </summary>
    ''' <param name="sender">txtPersonBD</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub txtPersonBD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonBD.TextChanged
        ' No age is computed in states up to SearchWait_ShowOnly.
        If mFormState <= FormState.SearchWait_ShowOnly Then Exit Sub

        '年齢表示
        Dim baseDate As Date = Date.MinValue
        If C日付.TryParse(txtPersonBD.Text.Trim, baseDate) Then
            Dim age As Integer = CalcAge(baseDate)
            ' A negative age, such as a date after the base date, is treated like an invalid date
            ' and leaves the label blank.
            If age >= 0 Then
                '年齢を表示
                lblPersonAge.Text = age.ToString & "歳"
                Exit Sub
            End If
        End If
        '値がない/値が不正
        lblPersonAge.Text = String.Empty
    End Sub

    ''' <summary>
    ''' txtRelationのTextChanged処理.TextChangedで続柄Codeに対応する続柄を表示する
    ''' </summary>
    ''' <param name="sender">txtRelation</param>
    ''' <param name="e">EventArgs</param>
    ''' <remarks></remarks>
    Private Sub txtRelation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRelation.TextChanged
        If mFormState <= FormState.SearchWait_ShowOnly Then Exit Sub
        ' The code is looked up on each change, so the name label follows every keystroke.
        lblRelationName.Text = getRelationName(txtRelation.Text.Trim)
    End Sub

#End Region

#Region "基本イベントハンドラ"
    ''' <summary>
    ''' テキストボックスでのEnterKeyDown処理.
    ''' Enterキーで検索ボタンの処理(click)を行う.
    ''' </summary>
    ''' <param name="sender">必要なし</param>
    ''' <param name="e">必要なし</param>
    ''' <remarks></remarks>
    Private Sub searchControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        txtPersonNo.KeyDown, txtPersonName.KeyDown, txtPersonNameKana.KeyDown, txtFamilyCode.KeyDown, txtBarcode.KeyDown, rdoNationality0.KeyDown, rdoNationality1.KeyDown, cmbPersonSex.KeyDown, txtPersonBD.KeyDown

        ' Enter in any search field acts like a click on the search button.
        Select Case e.KeyData
            Case Keys.Enter
                '検索ボタンを押す
                If btnSearch.CanFocus Then
                    ' Focus moves to the button first when possible, so a focused field's pending
                    ' value is committed before the search reads it; the click is issued either
                    ' way.
                    btnSearch.Focus()
                End If
                btnSearch.PerformClick()
        End Select
    End Sub
#End Region

#Region "内部処理"
    ''' <summary>
    ''' フォームを初期化します.
    ''' </summary>
    ''' <param name="bolAllClear">全てクリアするかどうか.</param>
    ''' <remarks></remarks>
    Private Sub clear(ByRef bolAllClear As Boolean)
        '画面閉鎖、クリア前処理
        mFormState = FormState.UnInitialized
        ' State and edit flag are reset before any control is cleared, so change events raised by
        ' clearing are judged against UnInitialized rather than an editing state.
        mFlagEdited = False

        'メンバークリア
        If mData Is Nothing Then ReDim mData(73)
        Dim i As Integer
        ' mData is allocated once with 74 slots and only emptied on later clears.
        For i = 0 To 73
            mData(i) = Nothing
        Next
        ' mInfo has one row for each cモード value and 15 columns, allocated once and emptied on each
        ' clear.
        If mInfo Is Nothing Then ReDim mInfo([Enum].GetValues(GetType(cモード)).Length - 1, 14)
        Dim m As Integer
        For m = 0 To mInfo.GetLength(0) - 1
            For i = 0 To 14
                mInfo(m, i) = Nothing
            Next
        Next
        ' The reference date is reset to today's local date.
        mServerNow = Date.Today

        '制御メンバークリア
        '個人情報は条件でセットされる
        If bolAllClear Then
            '全てクリア
            ClearControlOnContainer(pnlPersonKey)
            ' A full clear resets nationality to the first option.
            rdoNationality0.Checked = True  '国籍区分 初期値：日本人
            rdoNationality1.Checked = False
        Else
            '個人以外
            lblPersonAge.Text = String.Empty
        End If
        ' The base date label is rebuilt on every clear, whether full or partial.
        lblBaseDate.Text = "(" & C日付.和暦変換(Me.DATE_DATUM, "gy年M月d日") & "現在)"
        '提供項目
        ClearControlOnContainer(pnlProvisionFixed)
        '児童版項目
        ClearControlOnContainer(pnlProvisionChild)
        '条件
        ClearControlOnContainer(pnlCondition)
        '現住所
        ClearControlOnContainer(pnlNowAddress)
        '外国人項目
        ClearControlOnContainer(pnlForeigner)
        '住基登録
        ClearControlOnContainer(pnlRegistrant)
        '住民票異動
        ClearControlOnContainer(pnlMoveAddress)
        '送付先
        ClearControlOnContainer(pnlSendAddress)
        '追加項目
        ClearControlOnContainer(pnlAddItem)
        '更新・削除
        ClearControlOnContainer(pnlModify)

        ' Users with database update rights wait in modify mode; all others wait in show-only
        ' mode.
        Dim nextStatus As FormState = FormState.SearchWait_ShowOnly
        If gobjユーザー.IsＤＢ更新可 Then
            nextStatus = FormState.SearchWait_Modify
        End If
        '状態に応じて表示を設定
        setStateView(nextStatus)

    End Sub

    ''' <summary>
    ''' データを削除します..
    ''' </summary>
    ''' <returns>True:削除成功,False:削除失敗</returns>
    ''' <remarks></remarks>
    Private Function deleteDB() As Boolean
        ' Delete needs a shown record in modify state and the delete action to be allowed;
        ' otherwise nothing happens.
        If mFormState <> FormState.Shown_Modify Then Return False
        If Not isUsableActionDelete Then Return False

        Dim StrWk As String = btnActionDelete.Text.Trim()
        ' Declining the confirmation returns False before the form is disabled or the database is
        ' touched.
        If Not Me.showAskMessage("個人データの" & StrWk & "を行います。" & StrWk & "されたデータを元に戻すことは出来ません。", StrWk) Then Exit Function
        Me.Enabled = False
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor

        'トランザクション開始
        Dim Result As Boolean = gobjDB.DbBeginTrans
        ' If the transaction cannot start, no history or delete runs and the rollback below is
        ' still reached.
        If Result = False Then
            ShowErrorMessageDB(StrWk & "準備中にエラーが発生しました。", gobjDB.エラー内容)
        End If


        If Result Then
            Dim sql_delete As String
            ' 処理履歴作成
            Dim hId As Long = CLng(mData(0))
            Dim nId As Integer = CInt(mData(1))
            ' The history row is written first, and the delete runs only if it succeeds.
            Result = gobjHistory.InsertHistoryPerson(hId, nId, HistoryAction.DELETE)
            If Result = False Then
                ShowErrorMessageDB("処理履歴の登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
            End If

            'レコード削除
            If Result Then
                sql_delete = "DELETE "
                sql_delete &= TableRecipient("個人情報")
                ' Both key values are numbers turned into text, so they go into the statement
                ' unquoted.
                sql_delete &= " WHERE [個人番号]=" & hId.ToString
                sql_delete &= " AND [国籍区分]=" & nId.ToString
                sql_delete &= ";"
                Result = gobjDB.DbExecute(sql_delete, 60)
                If Result = False Then
                    ShowErrorMessageDB("個人情報の削除中にエラーが発生しました。", gobjDB.エラー内容)
                End If
            End If
        End If

        'コミットまたはロールバック
        If Result Then
            ' Commit runs only when every earlier step succeeded.
            Result = gobjDB.DbCommitTrans
            If Result = False Then
                ShowErrorMessageDB(StrWk & "の処理中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If
        ' Any failure, including a failed commit, ends in a rollback.
        If Result = False Then
            gobjDB.DbRollbackTrans()
        End If

        '処理中カーソル解除
        Me.Cursor = Cursors.Default
        ' The form is re-enabled on both success and failure before the result is returned.
        Me.UseWaitCursor = False
        Me.Enabled = True

        ' The caller clears the screen only when this is True.
        Return Result
    End Function
#End Region

End Class
