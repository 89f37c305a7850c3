''' <summary>
''' Lets an operator find one household's benefit record, change which member is its representative
''' (and so its nationality key), or delete it. A barcode search, or a keyword search that lists
''' matches and then runs a barcode search, loads the benefit row into scalar fields and every
''' household member into parallel arrays indexed by member. Those arrays are reordered so the
''' representative is at index 0. showData fills the family grid from the arrays, and showPersonData
''' fills the detail panel for one member. The checkbox writes only the mE representative fields,
''' while the m fields keep the loaded values that key the update and delete transactions.
''' mFormState gates the event handlers: Setting mutes reactions while controls are filled from
''' code, and Edited triggers a confirmation on close.
''' </summary>
Public Class frm給付情報個別修正
    Inherits frm受付系画面ベース

#Region "定数"

    ''' <summary>
    ''' Minimum total length of the partial-match inputs (kana name, kanji name, address code, plus
    ''' fixed credit for a year or year-month birth date) needed when no exact identifier is
    ''' entered; checked at the end of keywordSearch_GetSqlCondition.
    ''' </summary>
    Private Const cInputTextLengthMin As Integer = 2    '検索入力文字数

#End Region

#Region "列挙型"

    ''' <summary>
    ''' The order of the members matters: the handlers test mFormState &lt; Shown, so only Shown and
    ''' Edited allow update, delete, checkbox and grid reactions.
    ''' </summary>
    Private Enum FormState As Integer
        UnInitialized = 0       '未初期化
        SearchWait              '検索待機
        Setting                 '設定中
        Shown                   '表示中
        Edited                  '編集済
    End Enum

    ''' <summary>
    ''' Each value is used as a column index into the row array built in showData, so the member
    ''' order must match the column order of dgvFamilyInfo.
    ''' </summary>
    Private Enum FamilyCol As Integer
        状況C           '状況列
        漢字氏名C       '漢字氏名列
        続柄C           '続柄列
        性別C           '性別列
        年齢C           '年齢列
        生年月日C       '生年月日列
        給付額C         '給付額列
        個人番号C       '個人番号列
        消除事由C       '消除事由列
        カナ氏名C       'カナ氏名列
    End Enum

#End Region

#Region "メンバー変数"

    ''' <summary>バーコード</summary>
    Private mバーコードS As String
    ''' <summary>国籍区分</summary>
    Private m国籍区分I As Integer
    ''' <summary>世帯コード</summary>
    Private m世帯コードL As Long
    ''' <summary>進捗状況</summary>
    Private m進捗状況I As ProgressCode
    ''' <summary>支給番号</summary>
    Private m支給番号L As Long
    ''' <summary>送付番号</summary>
    Private m送付番号L As Long
    ''' <summary>代表者個人番号</summary>
    Private m代表者個人番号L As Long

    ''' <summary>世帯人数</summary>
    Private m世帯人数I As Integer
    ''' <summary>国籍区分テキスト</summary>
    Private m国籍区分S As String
    ''' <summary>本人または世帯員の個人番号</summary>
    Private m個人番号L() As Long
    ''' <summary>本人または世帯員の国籍区分</summary>
    Private m個人国籍区分I() As Integer
    ''' <summary>本人または世帯員の漢字氏名テキスト</summary>
    Private m漢字氏名S() As String
    ''' <summary>本人または世帯員のカナ氏名テキスト</summary>
    Private mカナ氏名S() As String
    ''' <summary>本人または世帯員の性別テキスト</summary>
    Private m性別S() As String
    ''' <summary>本人または世帯員の生年月日</summary>
    Private m生年月日D() As Date
    ''' <summary>本人または世帯員の年齢</summary>
    Private m年齢I() As Integer
    ''' <summary>本人または世帯員の続柄コード</summary>
    Private m続柄コードS() As String
    ''' <summary>本人または世帯員の続柄名称</summary>
    Private m続柄名S() As String
    ''' <summary>本人または世帯員の現住所住所コード</summary>
    Private m現住所住所コードS() As String
    ''' <summary>本人または世帯員の現住所郵便番号</summary>
    Private m現住所郵便番号S() As String
    ''' <summary>本人または世帯員の現住所１</summary>
    Private m現住所0S() As String
    ''' <summary>本人または世帯員の現住所２</summary>
    Private m現住所1S() As String
    ''' <summary>本人または世帯員の電話番号</summary>
    Private m電話番号S() As String
    ''' <summary>本人または世帯員の住民日</summary>
    Private m住民日S() As String
    ''' <summary>本人または世帯員の消除日</summary>
    Private m消除日S() As String
    ''' <summary>本人または世帯員の消除事由コード</summary>
    Private m消除事由コードS() As String
    ''' <summary>本人または世帯員の消除事由</summary>
    Private m消除事由S() As String
    ''' <summary>本人または世帯員の異動先住所１（上段）</summary>
    Private m異動先住所0S() As String
    ''' <summary>本人または世帯員の異動先住所２（下段）</summary>
    Private m異動先住所1S() As String
    ''' <summary>本人または世帯員の給付額</summary>
    Private m給付額I() As Integer
    ''' <summary>本人または世帯員の給付辞退フラグ</summary>
    Private m給付辞退B() As Boolean
    ''' <summary>本人または世帯員の成年被後見人フラグ</summary>
    Private m成年被後見人B() As Boolean
    ''' <summary>本人または世帯員のＤＶフラグ</summary>
    Private mDVB() As Boolean
    ''' <summary>本人または世帯員の加算対象項目</summary>
    Private m加算対象項目() As ArrayList
    ''' <summary>本人または世帯員の返金対象フラグ</summary>
    Private m返金対象B() As Boolean

    ''' <summary>更新する代表者の個人番号</summary>
    Private mE代表者個人番号L As Long
    ''' <summary>更新する代表者の国籍区分</summary>
    Private mE代表者国籍区分I As Integer

    ''' <summary>フォームの状態</summary>
    Private mFormState As FormState
    ''' <summary>現在の本人または世帯員</summary>
    Private mIndexActivePerson As Integer = Integer.MinValue

    ''' <summary>マスター加算対象項目</summary>
    Private mMasterAddItem As ArrayList = Nothing

#End Region

#Region "必要修正"

    ''' <summary>
    ''' オーバーライド対象
    ''' </summary>
    Protected Overrides Sub SetModeImage()

        '画面上部のモードによって　ロゴの色を変更
        Me.pnlLogo0.Visible = (gSystemMode = SystemMode.TEMPORARY_BENEFIT)
        ' Exactly one logo panel is visible for each of the two named modes; for any other mode
        ' both are hidden.
        Me.pnlLogo1.Visible = (gSystemMode = SystemMode.CHILE_REARING_BENEFIT)
        ' Any mode other than TEMPORARY_BENEFIT falls into the Else branch and gets the
        ' child-rearing button images.
        If gSystemMode = SystemMode.TEMPORARY_BENEFIT Then
            '臨時給付

            '画面左にてモードによって　ロゴの色を変更
            Me.btnSearch.BackgroundImage = My.Resources.Resources.臨時画面検索ボタン
            ' The four command buttons share one unselected image per mode; only the search button
            ' has its own image.
            Me.btnClear.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
            Me.btnUpdate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
            Me.btnDelete.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
            Me.btnClose.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択

        Else
            '子育て給付

            '画面左にてモードによって　ロゴの色を変更
            Me.btnSearch.BackgroundImage = My.Resources.Resources.子育て画面検索ボタン
            ' Same layout as the temporary branch, using the child-rearing images.
            Me.btnClear.BackgroundImage = My.Resources.Resources.子育て画面ボタン120_30非選択
            Me.btnUpdate.BackgroundImage = My.Resources.Resources.子育て画面ボタン120_30非選択
            Me.btnDelete.BackgroundImage = My.Resources.Resources.子育て画面ボタン120_30非選択
            Me.btnClose.BackgroundImage = My.Resources.Resources.子育て画面ボタン120_30非選択

        End If

    End Sub

#End Region

#Region "イベント処理"

    ''' <summary>クリアボタンのクリックイベント</summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click

        ' clearControl resets the controls and leaves the state at SearchWait; clearData then
        ' resets every loaded value to its sentinel so no member index or representative survives.
        Me.clearControl()
        Me.clearData()
        ' Returns focus to the barcode box, the usual starting point for the next lookup.
        Me.txtBarcode.Select()

    End Sub

    ''' <summary>閉じるボタンのクリックイベント</summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' Close raises FormClosing, which can still cancel when unsaved edits exist.
        Me.Close()

    End Sub

    ''' <summary>削除ボタンのクリックイベント</summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        ' Nothing is loaded unless the state is Shown or Edited.
        If mFormState < FormState.Shown Then Exit Sub

        ' Returns False when no household is loaded or the user declines either confirmation.
        If Not Me.askDeleteAction() Then Exit Sub
        ' Holds the result of deleteData; it decides the message and whether the screen is cleared
        ' afterwards.
        Dim success As Boolean

        ' The whole form is disabled during the database work, and the cursor shows busy; both are
        ' restored below whatever the outcome.
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        '指定された給付情報を削除する
        success = Me.deleteData

        ' On failure deleteData has already shown its own error, so only success gets a message
        ' here.
        If success Then
            Me.ShowInformationMessage("給付情報を削除しました。",
                                      "給付情報削除")
        End If

        ' Restored before PerformClick, because a click performed on a button inside a disabled
        ' form is not raised.
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False

        ' After a successful delete the loaded data no longer exists, so the screen is reset the
        ' same way the clear button does it.
        If success Then
            'クリアボタンのクリックと同じ処理をする
            Me.btnClear.PerformClick()
        End If

    End Sub

    ''' <summary>検索ボタンのクリックイベント</summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click

        ' All validation and messages live in keywordSearch; its result is not used here.
        Me.keywordSearch()

    End Sub

    ''' <summary>更新ボタンのクリックイベント</summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click

        ' Update needs a loaded record.
        If mFormState < FormState.Shown Then Exit Sub

        '入力チェック

        If mE代表者個人番号L = Long.MinValue Or mE代表者国籍区分I = Integer.MinValue Then
            '対象者が未設定

            Me.ShowErrorMessageInput("代表者が指定されていません。")
            ' Reached after unchecking the representative box, which sets both edited values to
            ' their MinValue sentinels.
            Exit Sub
        End If

        ' Decision table: if the representative changed, the user confirms, with a different
        ' wording when IsUnlockPaySum is False (totals will not be recalculated then). If the
        ' representative is the same, the update goes ahead silently when the nationality differs
        ' or totals are unlocked, and is refused otherwise.
        If mE代表者個人番号L <> m代表者個人番号L Then
            '対象者が異なる
            '※給付額は子に変更することがある為給付額が異なってもメッセージを出す必要は無い。

            If gobjDBRelate.IsUnlockPaySum(m進捗状況I) Then

                ' Defaults to No so that pressing Enter does not commit the change.
                If MessageBox.Show("代表者が変更されています。" & vbCrLf &
                              "更新を行いますか？",
                              "給付情報更新",
                              MessageBoxButtons.YesNo,
                              MessageBoxIcon.Question,
                              MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then

                    ' Declining leaves the edited representative in place and the state unchanged.
                    Exit Sub
                End If
            Else

                ' When IsUnlockPaySum is False, updateData leaves 給付額計 and 世帯人数 untouched, which
                ' is what this prompt warns about.
                If MessageBox.Show("振込み済みの給付情報です。給付額の更新は行われません。" & vbCrLf &
                              "代表者の変更を行いますか？",
                              "給付情報更新",
                              MessageBoxButtons.YesNo,
                              MessageBoxIcon.Question,
                              MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then

                    ' Declining keeps the edit pending, so closing the form will still prompt.
                    Exit Sub
                End If
            End If
        Else
            '対象者が同じ

            If mE代表者国籍区分I <> m国籍区分I OrElse
               gobjDBRelate.IsUnlockPaySum(m進捗状況I) Then
                '国籍区分が異なるもしくは更新前が振込み済みの場合
                '※国籍区分を変更することで給付額を計算し直す必要がある為対象者が同じでもメッセージは出さない。

            Else

                ' Same representative, same nationality and locked totals: the update would change
                ' nothing, so it is refused.
                Me.ShowErrorMessageCommon("振込み済みの給付情報です。" & vbCrLf &
                              "給付額の更新を行うことはできません。",
                              "給付情報更新")
                ' The form stays in its current state, so the user can pick another
                ' representative.
                Exit Sub
            End If

        End If

        ' Receives updateData's result, which decides whether the display is refreshed.
        Dim success As Boolean

        ' Disables the form for the duration of the transaction; re-enabled at the end whether the
        ' update worked or not.
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        '指定された給付情報を更新する
        success = Me.updateData

        ' On failure updateData has already shown its error and rolled back, so the loaded and
        ' edited values are left as they were.
        If success Then
            Me.ShowInformationMessage("給付情報を更新しました。",
                                      "給付情報更新")

            ' Once the database has the new key, the edited representative and nationality become
            ' the loaded values, so later comparisons and deletes use the new key.
            If mE代表者個人番号L <> m代表者個人番号L OrElse
               mE代表者国籍区分I <> m国籍区分I Then
                '修正ボタンを押下して代表者と国籍区分が異なる場合
                '更新後表示を行う

                m代表者個人番号L = mE代表者個人番号L
                m国籍区分I = mE代表者国籍区分I
                ' Same 0/1 mapping as the CASE expression in the benefit query, so the label
                ' matches what a fresh search would show.
                m国籍区分S = If(m国籍区分I = 0, "日本人", If(m国籍区分I = 1, "外国人", String.Empty))

                ' Must run after m代表者個人番号L is assigned, because the reorder searches for that
                ' number and moves it to index 0.
                Me.setPersonDataOrder()
            End If

            ' showData calls clearControl, which disables the update and delete buttons, so they
            ' are re-enabled afterwards.
            Me.showData()

            '画面上のボタンを使用可能にする(displayData内でテキスト項目使えない為)
            btnUpdate.Enabled = True
            ' The delete button depends only on a household code being loaded.
            btnDelete.Enabled = Me.isUsableDelete

            ' showData leaves the state at Setting, so it is set to Shown here; the saved edit
            ' clears the Edited flag.
            mFormState = FormState.Shown
        End If

        ' Always runs, so a failed update still gives control back to the user.
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False

    End Sub

    ''' <summary>代表者チェックボックスのチェックイベント</summary>
    Private Sub chkHouseholder_CheckedChanged(sender As Object, e As EventArgs) Handles chkHouseholder.CheckedChanged

        ' showPersonData sets Checked while the state is Setting, so changes made from code are
        ' ignored here and only user clicks count.
        If mFormState < FormState.Shown Then Exit Sub

        ' mIndexActivePerson is Integer.MinValue until a member has been shown, and this guards
        ' the array reads below.
        If mIndexActivePerson < 0 Or mIndexActivePerson >= m世帯人数I Then
            Exit Sub
        End If

        ' Checking the box makes the current member the representative candidate.
        If chkHouseholder.Checked Then
            '選択状態に変更 世帯主

            If mE代表者個人番号L <> m個人番号L(mIndexActivePerson) Then
                ' Nationality is taken from the member too, because the representative's
                ' nationality becomes the record's key in updateData.
                mE代表者個人番号L = m個人番号L(mIndexActivePerson)
                mE代表者国籍区分I = m個人国籍区分I(mIndexActivePerson)
                ' Choosing the originally loaded representative again counts as no edit, even
                ' though the nationality is not compared.
                If mE代表者個人番号L = m代表者個人番号L Then
                    mFormState = FormState.Shown
                Else
                    ' Any other representative marks the form as edited, which arms the close
                    ' confirmation.
                    mFormState = FormState.Edited
                End If
            End If

        Else
            '非選択状態に変更 世帯員に変更

            mE代表者個人番号L = Long.MinValue
            ' Unchecking leaves no representative at all; these sentinels make btnUpdate_Click
            ' refuse to update until someone is checked.
            mE代表者国籍区分I = Integer.MinValue

            ' Unchecking is always treated as an edit, even when it is later undone.
            mFormState = FormState.Edited
        End If

    End Sub

    ''' <summary>グリッド上でのカレントセル変更イベント</summary>
    Private Sub dgvFamilyInfo_CurrentCellChanged(sender As Object, e As EventArgs) Handles dgvFamilyInfo.CurrentCellChanged

        ' Ignores cell changes while the grid is being filled or cleared from code.
        If mFormState < FormState.Shown Then Exit Sub

        Dim rowT As DataGridViewRow
        rowT = dgvFamilyInfo.CurrentRow
        ' CurrentRow is Nothing when the grid has no current cell, for example after Rows.Clear.
        If rowT Is Nothing Then Exit Sub
        ' Only rows added by showData carry Tag True; rows left after clearControl are tagged
        ' False, and an unset Tag converts to False.
        If Not CType(rowT.Tag, Boolean) Then Exit Sub

        ' Switches to Setting so the checkbox assignment inside showPersonData does not run the
        ' representative logic; the saved state is restored afterwards, so Edited survives moving
        ' between rows.
        Dim stateT As FormState = mFormState
        mFormState = FormState.Setting
        ' Grid row index equals array index, because showData adds rows in array order.
        Me.showPersonData(rowT.Index)
        ' Restores whichever of Shown or Edited was active before the row change.
        mFormState = stateT

    End Sub

    ''' <summary>フォームを閉じたイベント</summary>
    Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' The master list is loaded lazily by barcodeSearch and is released only here, so it is
        ' shared by every search while the form is open.
        If Not (mMasterAddItem Is Nothing) Then
            mMasterAddItem.Clear()
            mMasterAddItem = Nothing
        End If

    End Sub

    ''' <summary>フォームを閉じるイベント</summary>
    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Only an unsaved representative change prompts; No is the default, and anything other
        ' than Yes cancels the close.
        If mFormState = FormState.Edited AndAlso
           MessageBox.Show("編集後、保存されていない情報があります。" & vbCrLf & vbCrLf &
                           "変更を破棄してこの画面を終了しますか？", Me.Text,
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                           MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then

            ' Cancelling keeps the form and all its loaded data as they were.
            e.Cancel = True

        End If

    End Sub

    ''' <summary>フォームのロードイベント</summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set explicitly before clearing; clearControl then moves it through Setting to
        ' SearchWait.
        mFormState = FormState.UnInitialized

        ' The controls are cleared before the fonts are set, so the form starts with empty inputs
        ' and disabled buttons.
        Me.clearControl()
        Me.clearData()

        '共通設定メソッドを呼び出す
        Me.SetFontFamilyForPersonName()
        ' The person-name font is applied to every control that shows names or addresses,
        ' including the name column of the grid.
        Me.SetFontForPersonNameText(Me.txtPersonName)
        Me.SetFontForPersonNameText(Me.lblAddress0)
        Me.SetFontForPersonNameText(Me.lblAddress1)
        Me.SetFontForPersonNameText(Me.lblMoveAddress0)
        Me.SetFontForPersonNameText(Me.lblMoveAddress1)
        ' The grid's kanji-name column gets the list version of the same font.
        Me.SetFontForPersonNameList(Me.col漢字氏名)

        'ラベルの高さを調整する
        Me.lblH_PersonName.Height = Me.txtPersonName.Height + Me.txtPersonNameKana.Height - 1

    End Sub

    ''' <summary>検索コントロール上のキー押下イベント</summary>
    Private Sub SearchControl_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProvideNo.KeyDown,
                                                                                   txtSendDocNo.KeyDown,
                                                                                   txtPersonNameKana.KeyDown,
                                                                                   txtPersonName.KeyDown,
                                                                                   txtPersonBD.KeyDown,
                                                                                   txtPersonNo.KeyDown,
                                                                                   txtAddressCode.KeyDown,
                                                                                   txtBarcode.KeyDown

        ' KeyData includes modifier keys, so Shift+Enter or Ctrl+Enter do not match this case.
        Select Case e.KeyData

            ' Enter in the barcode box searches by barcode; Enter in any other search box runs the
            ' keyword search.
            Case Keys.Enter
                '改行キー押下

                If sender.Equals(txtBarcode) Then
                    '検索

                    Me.barcodeSearch()

                Else
                    '検索

                    If Me.btnSearch.CanFocus Then
                        '使用可能

                        Me.btnSearch.Focus()
                    End If

                    ' The click is performed even when the button could not take focus;
                    ' keywordSearch itself refuses when the barcode box is filled.
                    Me.btnSearch.PerformClick()

                End If

        End Select

    End Sub

#End Region

#Region "削除メソッド"

    ''' <summary>
    ''' 削除の為の世帯を決定する
    ''' </summary>
    ''' <returns>世帯を決定せずに終了する場合Falseを返す</returns>
    Private Function askDeleteAction() As Boolean

        '　削除可能
        If Not isUsableDelete() Then Return False
        ' With a loaded household that has members the default is No; with zero members the
        ' default is Yes.
        Dim btn1 As MessageBoxDefaultButton
        If m世帯人数I > 0 Then
            btn1 = MessageBoxDefaultButton.Button2
        Else
            btn1 = MessageBoxDefaultButton.Button1
        End If
        ' First confirmation; anything but Yes stops the delete.
        If MessageBox.Show("給付情報を削除します。" & vbCrLf & "削除した情報を元に戻すことはできません。" & vbCrLf & vbCrLf & "処理を行いますか？",
                           "給付情報削除", MessageBoxButtons.YesNo, MessageBoxIcon.Question, btn1) <> Windows.Forms.DialogResult.Yes Then
            Return False
        End If

        ' A second, stronger warning is shown when IsUnlockPaySum is False, the case the messages
        ' call already transferred.
        If Not gobjDBRelate.IsUnlockPaySum(m進捗状況I) Then

            '　振込み済みの場合警告
            If MessageBox.Show("振込み済みの給付情報を削除します。" & vbCrLf & "削除した情報を元に戻すことはできません。" & vbCrLf & vbCrLf & "本当に処理を行いますか？",
                               "給付情報削除", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                ' Declining the second prompt also cancels, so both answers must be Yes.
                Return False
            End If
        End If

        ' Both confirmations passed and a household code is loaded.
        Return True

    End Function

#End Region

#Region "読込メソッド"

    ''' <summary>バーコードを指定してデータの検索を行う</summary>
    ''' <returns>成功した場合Trueを返す</returns>
    Private Function barcodeSearch() As Boolean

        ' Leading and trailing blanks are removed before the check and the lookup.
        Dim barcodeS As String
        barcodeS = Me.txtBarcode.Text.Trim

        ' A blank box is rejected without touching the database.
        If String.IsNullOrEmpty(barcodeS) Then
            Me.ShowErrorMessageInput("バーコードを入力してください。")
            ' Selects the text so that the next typed barcode replaces it.
            Me.txtBarcode.SelectAll()
            Return False
        End If

        Dim success As Boolean

        ' The busy cursor and disabled form cover the whole lookup, including any error dialogs it
        ' shows.
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        ' Calls the overload that takes the barcode, which does the loading, display and rollback
        ' on failure.
        success = Me.barcodeSearch(barcodeS)

        ' Always restored, whether the lookup succeeded or not.
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False

        ' The caller in the key handler ignores this value.
        Return success

    End Function

    ''' <summary>バーコードを指定してデータの検索を行う</summary>
    ''' <param name="strBarcode">検索対象の給付情報に含まれる世帯員のバーコード</param>
    ''' <returns>成功した場合Trueを返す</returns>
    Private Function barcodeSearch(ByRef strBarcode As String) As Boolean

        ' Guards the overload itself, since keywordSearch also calls it with the barcode returned
        ' from the selection list.
        If String.IsNullOrEmpty(strBarcode) Then
            Me.ShowErrorMessageInput("バーコードを指定してください。")
            Return False
        End If

        ' The search inputs are saved because a failure clears all controls; they are restored so
        ' the user can correct the criteria instead of retyping them.
        Dim SaveBarcode As String           'バーコード
        Dim SaveProvideNo As String         '支給番号
        Dim SaveSendDocNo As String         '申請書送付番号
        Dim SavePersonNameKana As String    'カナ氏名
        Dim SavePersonName As String        '漢字氏名
        Dim SavePersonBD As String          '生年月日
        Dim SavePersonNo As String          '個人番号
        Dim SaveAddressCode As String       '住所

        ' The values are captured before any loading starts, because showData overwrites these
        ' same boxes on success.
        SaveBarcode = Me.txtBarcode.Text
        SaveProvideNo = Me.txtProvideNo.Text
        SaveSendDocNo = Me.txtSendDocNo.Text
        SavePersonNameKana = Me.txtPersonNameKana.Text
        SavePersonName = Me.txtPersonName.Text
        SavePersonBD = Me.txtPersonBD.Text
        SavePersonNo = Me.txtPersonNo.Text
        SaveAddressCode = Me.txtAddressCode.Text

        ' The add-item master is read once per form instance; if reading fails it stays Nothing
        ' and every search fails until it loads.
        If mMasterAddItem Is Nothing Then

            mMasterAddItem = Me.GetAddItemCodeMaster
        End If

        ' The search cannot go ahead without the master list, because each member's add-item flags
        ' are matched against it.
        Dim success As Boolean = (Not (mMasterAddItem Is Nothing))

        If success Then

            ' barcodeSearch_GetData fills the fields and arrays, and on a missing record or any
            ' error it shows its own message.
            success = Me.barcodeSearch_GetData(strBarcode)
        End If

        ' Display happens only after all data is loaded, so the grid never shows a partial
        ' household.
        If success Then

            '表示
            Me.showData()
        End If

        ' On failure the data, grid and detail panel are cleared, leaving sentinels so update and
        ' delete stay blocked.
        If Not success Then
            '失敗の場合検索コントロールを元に戻して終了

            Me.clearData()
            ' clearControl runs after clearData and ends in the SearchWait state.
            Me.clearControl()

            ' Puts back the criteria exactly as typed, including the untrimmed barcode text.
            Me.txtBarcode.Text = SaveBarcode
            Me.txtProvideNo.Text = SaveProvideNo
            Me.txtSendDocNo.Text = SaveSendDocNo
            Me.txtPersonNameKana.Text = SavePersonNameKana
            Me.txtPersonName.Text = SavePersonName
            Me.txtPersonBD.Text = SavePersonBD
            Me.txtPersonNo.Text = SavePersonNo
            Me.txtAddressCode.Text = SaveAddressCode

        End If

        ' Enables the buttons only after showData, because showData clears them through
        ' clearControl.
        If success Then

            '表示の後にボタンを使用可能にする
            btnUpdate.Enabled = True
            ' Delete is allowed only when a household code was loaded.
            btnDelete.Enabled = Me.isUsableDelete

            ' showData ends in Setting; Shown enables the grid and checkbox handlers.
            mFormState = FormState.Shown
        End If

        ' True only when the master list, the benefit row and the member rows all loaded.
        Return success

    End Function

    ''' <summary>データの検索を行う</summary>
    ''' <param name="strBarcode">検索対象の給付情報に含まれる世帯員のバーコード</param>
    ''' <returns>成功した場合Trueを返す</returns>
    Private Function barcodeSearch_GetData(ByRef strBarcode As String) As Boolean

        ' Clearing first means a failure partway through leaves sentinel values rather than data
        ' mixed from two households.
        Me.clearData()

        Dim success As Boolean = True

        '定額給付情報を検索する

        If success Then

            Dim rsT As ADODB.Recordset
            rsT = Nothing

            Dim AccepSimpleSQL As String
            ' Takes the first benefit row for the barcode in the current mode, with the
            ' nationality text computed in SQL: 0 gives 日本人, 1 gives 外国人, anything else gives an
            ' empty string.
            AccepSimpleSQL = "SELECT TOP 1 *,(CASE [国籍区分] WHEN 0 THEN '日本人' WHEN 1 THEN '外国人' ELSE '' END)AS[国籍区分S]"
            AccepSimpleSQL &= " FROM " & Me.TableAccept("定額給付情報")
            AccepSimpleSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            AccepSimpleSQL &= " AND [バーコード]=" & gobjDBRelate.GetSqlStringValue(strBarcode)
            ' Rows with a status flag of 90 or more are left out of the search.
            AccepSimpleSQL &= " AND [状態フラグ]<" & 90.ToString  '給付限度額以上は表示しない
            AccepSimpleSQL &= ";"


            ' The recordset is returned through rsT; on failure the error text is taken from
            ' gobjDB.
            success = gobjDB.RsSelect(AccepSimpleSQL, rsT, 60)

            ' On failure rsT is set to Nothing so the cleanup below does not try to close it.
            If Not success Then
                Me.ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
                rsT = Nothing
            End If

            If success Then

                Try

                    ' EOF means no row matched; Exit Try skips the field reads, and the False
                    ' result ends the method after the cleanup.
                    success = Not rsT.EOF
                    If Not success Then
                        Me.ShowErrorMessageCommon("該当する給付情報がありません。", Me.Text)
                        Exit Try    'Exit Select ではない!
                    End If

                    ' Each column goes through a GetDB conversion helper before being stored in
                    ' its typed field.
                    Me.mバーコードS = GetDBString(rsT.Fields("バーコード").Value)
                    Me.m国籍区分I = GetDBInteger(rsT.Fields("国籍区分").Value)
                    Me.m世帯コードL = GetDBLong(rsT.Fields("世帯コード").Value)
                    Me.m進捗状況I = GetDBProgressCode(rsT.Fields("状態フラグ").Value)
                    Me.m支給番号L = GetDBLong(rsT.Fields("支給番号").Value)
                    Me.m送付番号L = GetDBLong(rsT.Fields("送付番号").Value)
                    ' 代表者番号 identifies the representative; setPersonDataOrder later moves the
                    ' member with this number to the front.
                    Me.m代表者個人番号L = GetDBLong(rsT.Fields("代表者番号").Value)
                    Me.m国籍区分S = GetDBString(rsT.Fields("国籍区分S").Value)

                    ' The edited representative starts equal to the loaded one, so a form nobody
                    ' has touched compares equal in btnUpdate_Click.
                    Me.mE代表者個人番号L = Me.m代表者個人番号L

                Catch ex As Exception

                    ' A failure while reading the columns is reported the same way as a failed
                    ' query.
                    Me.ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", ex.Message)
                    success = False

                End Try
            End If

            '終了処理
            If Not (rsT Is Nothing) Then
                ' Runs whether or not the reads succeeded, so the recordset is closed on every
                ' path where it was opened.
                rsT.Close()
                rsT = Nothing
            End If

        End If

        '個人情報を検索する

        If success Then

            ' A separate recordset variable, scoped to this block, for the member query.
            Dim rsT As ADODB.Recordset
            rsT = Nothing

            Dim PersonSimpleSQL As String
            ' The gender text comes from a LEFT JOIN to the gender name view, so members whose
            ' gender key has no name row are still returned.
            PersonSimpleSQL = "SELECT p.*,v1.[翻訳１]AS[性別S]"
            ' The amount expression depends on the mode, and its alias must match the column read
            ' in the matching Case below.
            Select Case gSystemMode
                Case SystemMode.CHILE_REARING_BENEFIT
                    PersonSimpleSQL &= "," & SQL_PAY_CHILD & "AS[子育て給付額V]"
                Case Else
                    PersonSimpleSQL &= "," & SQL_PAY_FIXED & "AS[定額給付額V]"
            End Select
            ' Birth date is converted to a date in SQL and read back as 生年月日D; the raw column is
            ' still used for ordering.
            PersonSimpleSQL &= "," & Me.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D]"
            ' The removal reason text is produced in SQL from the removal reason code.
            PersonSimpleSQL &= "," & Me.GetSqlFieldGetChangesText("p.[消除事由コード]") & "AS[消除事由S]"
            PersonSimpleSQL &= " FROM " & Me.TableRecipient("個人情報") & " p"
            PersonSimpleSQL &= " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1"
            PersonSimpleSQL &= " ON p.[性別]=v1.[キー１]"

            ' GetSqlWhereFamilyPerson builds the household filter from m世帯コードL, which the benefit
            ' query has just set.
            PersonSimpleSQL &= " WHERE " & Me.GetSqlWhereFamilyPerson(Me.m世帯コードL, "p.")

            ' Members come back ordered by relation code, then birth date, then person number; the
            ' representative is moved to the front afterwards.
            PersonSimpleSQL &= " ORDER BY p.[続柄コード]ASC,p.[生年月日]ASC,p.[個人番号]ASC"
            PersonSimpleSQL &= ";"

            ' Runs with the same timeout argument as the benefit query.
            success = gobjDB.RsSelect(PersonSimpleSQL, rsT, 60)

            If Not success Then
                ' On failure rsT is cleared here, so the cleanup at the end of this block skips
                ' it.
                Me.ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
                rsT = Nothing
            End If

            If success Then

                Dim aldT As ArrayList
                Dim hstT As Hashtable
                Dim intC1 As Integer
                Dim intC4 As Integer
                Dim hstP As Hashtable
                Dim intUbound As Integer
                Dim intIndex As Integer

                Try

                    ' All rows are copied into hashtables first, so the member count is known
                    ' before the parallel arrays are allocated.
                    aldT = New ArrayList
                    While Not rsT.EOF
                        hstT = New Hashtable
                        For intC1 = 0 To rsT.Fields.Count - 1
                            ' Every field of the row is stored under its column name, so later
                            ' lookups go by name.
                            hstT.Add(rsT.Fields(intC1).Name, rsT.Fields(intC1).Value)
                        Next
                        aldT.Add(hstT)
                        rsT.MoveNext()

                    End While
                    ' The household size is the number of member rows and may be zero.
                    Me.m世帯人数I = aldT.Count

                    ' With zero members the upper bound is -1, and the initializer then creates
                    ' empty arrays.
                    intUbound = Me.m世帯人数I - 1

                    ' Allocates every parallel array to the same length, which keeps the arrays
                    ' aligned by index.
                    Me.barcodeSearch_GetDataInitializePersonArray(intUbound)

                    For intC1 = 0 To intUbound
                        ' 値のセット
                        hstP = CType(aldT(intC1), Hashtable)

                        Me.m個人番号L(intC1) = GetDBLong(hstP("個人番号"))
                        Me.m個人国籍区分I(intC1) = GetDBInteger(hstP("国籍区分"))
                        Me.m漢字氏名S(intC1) = GetDBString(hstP("漢字氏名"))
                        Me.mカナ氏名S(intC1) = GetDBString(hstP("カナ氏名"))
                        Me.m性別S(intC1) = GetDBString(hstP("性別S"))
                        Me.m生年月日D(intC1) = GetDBDate(hstP("生年月日D"))
                        ' Age is computed from the stored birth date; showData and showPersonData
                        ' hide negative ages.
                        Me.m年齢I(intC1) = CalcAge(Me.m生年月日D(intC1))
                        Me.m続柄コードS(intC1) = GetDBString(hstP("続柄コード"))   'DBNull.Value代入時は ""に変換
                        Me.m続柄名S(intC1) = GetDBString(hstP("続柄名"))
                        Me.m現住所住所コードS(intC1) = GetDBString(hstP("現住所住所コード"))
                        ' The postal code is read as an integer; Integer.MinValue is treated as
                        ' absent, and the element then stays Nothing.
                        intIndex = GetDBInteger(hstP("現住所郵便番号"))
                        If intIndex <> Integer.MinValue Then
                            ' 郵便番号が存在する場合
                            Me.m現住所郵便番号S(intC1) = C日付.NumberFormat(CType(intIndex, Object), "000-0000")
                        End If
                        ' Current address lines are stored as read, one field per line.
                        Me.m現住所0S(intC1) = GetDBString(hstP("現住所１"))
                        Me.m現住所1S(intC1) = GetDBString(hstP("現住所２"))
                        Me.m電話番号S(intC1) = GetDBString(hstP("電話番号"))

                        ' Registration and removal dates arrive as yyyyMMdd text and are stored as
                        ' yyyy/MM/dd; showPersonData converts them again for display.
                        Me.m住民日S(intC1) = C日付.日付変換(GetDBString(hstP("住民日")), "yyyyMMdd", "yyyy/MM/dd")
                        Me.m消除日S(intC1) = C日付.日付変換(GetDBString(hstP("消除日")), "yyyyMMdd", "yyyy/MM/dd")

                        ' The raw code is kept next to the reason text so both can be shown in the
                        ' detail panel.
                        Me.m消除事由コードS(intC1) = GetDBString(hstP("消除事由コード"))
                        Me.m消除事由S(intC1) = GetDBString(hstP("消除事由S"))

                        Me.m異動先住所0S(intC1) = GetDBString(hstP("送付先住所１"))
                        Me.m異動先住所1S(intC1) = GetDBString(hstP("送付先住所２"))
                        ' If both delivery-address lines are empty, the moved-to address columns
                        ' are used instead.
                        If Me.m異動先住所0S(intC1).Length < 1 And Me.m異動先住所1S(intC1).Length < 1 Then
                            '移動先が取得できない場合、異動先を取得する
                            Me.m異動先住所0S(intC1) = GetDBString(hstP("異動先住所１"))
                            Me.m異動先住所1S(intC1) = GetDBString(hstP("異動先住所２"))
                        End If

                        ' Amount, decline flag and refund flag each come from mode-specific
                        ' columns; in any other mode they keep their default values of 0 and
                        ' False.
                        Select Case gSystemMode

                            Case SystemMode.TEMPORARY_BENEFIT

                                '臨時給付
                                Me.m給付額I(intC1) = GetDBInteger(hstP("定額給付額V"))
                                Me.m給付辞退B(intC1) = (GetDBString(hstP("定額給付辞退フラグ")) = "1")
                                Me.m返金対象B(intC1) = (GetDBString(hstP("臨時給付返金フラグ")) = "1")

                            Case SystemMode.CHILE_REARING_BENEFIT

                                '子育て給付
                                Me.m給付額I(intC1) = GetDBInteger(hstP("子育て給付額V"))
                                Me.m給付辞退B(intC1) = (GetDBString(hstP("子育て給付辞退フラグ")) = "1")
                                Me.m返金対象B(intC1) = (GetDBString(hstP("子育て給付返金フラグ")) = "1")

                        End Select
                        ' Flag columns count as set only when their text is exactly "1".
                        Me.m成年被後見人B(intC1) = (GetDBString(hstP("成年被後見人フラグ")) = "1")
                        Me.mDVB(intC1) = (GetDBString(hstP("ＤＶフラグ")) = "1")
                        '加算対象項目
                        Me.m加算対象項目(intC1) = New ArrayList
                        ' Loop counter for the fifteen numbered add-item columns.
                        Dim intC5 As Integer
                        ' Columns 加算項目０１ to 加算項目１５ use full-width digits: for 3, StrConv gives "３"
                        ' and PadLeft with a full-width zero gives "０３"; for 12 it gives "１２".
                        ' Each column set to "1" adds every master item whose Code converts to
                        ' that number.
                        For intC5 = 1 To 15
                            If GetDBString(hstP("加算項目" &
                                                StrConv(intC5.ToString,
                                                        VbStrConv.Wide).PadLeft(2, "０"c))) = "1" Then

                                ' The whole master list is scanned for each set flag, so if
                                ' several master entries share a code, all of them are added.
                                For intC4 = 0 To Me.mMasterAddItem.Count - 1
                                    If CInt(CType(Me.mMasterAddItem(intC4), ComboItemAttribute).Code) = intC5 Then
                                        Me.m加算対象項目(intC1).Add(Me.mMasterAddItem(intC4))
                                    End If
                                Next
                            End If
                        Next

                        ' The row hashtable is released once its values have been copied into the
                        ' arrays.
                        hstP.Clear()
                        hstP = Nothing
                    Next

                    ' The staging list is dropped after every member has been copied.
                    aldT.Clear()
                    aldT = Nothing

                    '設定の後代表者の順序に変更する
                    Me.setPersonDataOrder()
                    ' After the reorder, index 0 holds the representative only if that member was
                    ' found; only then is the edited nationality set. Otherwise it stays at
                    ' MinValue, and update refuses because no representative is set.
                    If Me.m個人番号L.Length > 0 Then
                        If Me.m個人番号L(0) = Me.m代表者個人番号L Then
                            Me.mE代表者国籍区分I = Me.m個人国籍区分I(0)
                        End If
                    End If


                Catch ex As Exception

                    ' Any exception while copying members fails the whole search, and the caller
                    ' then clears the partly filled arrays.
                    Me.ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", ex.Message)
                    success = False

                End Try

            End If

            '終了処理
            If Not (rsT Is Nothing) Then
                ' Closes the member recordset on both the success and the failure path.
                rsT.Close()
                rsT = Nothing
            End If
        End If

        ' True only when both queries ran and the benefit row existed.
        Return success

    End Function

    ''' <summary>
    ''' 個人情報設定配列を添え字の上限を指定して初初期化する
    ''' </summary>
    ''' <param name="intUbound">新しい添え字の上限</param>
    Private Sub barcodeSearch_GetDataInitializePersonArray(ByRef intUbound As Integer)

        ' Arrays are sized upper bound + 1; a household of 3 gives upper bound 2 and arrays of
        ' length 3.
        If intUbound >= 0 Then

            Me.m個人番号L = New Long(intUbound) {}
            Me.m個人国籍区分I = New Integer(intUbound) {}
            Me.m漢字氏名S = New String(intUbound) {}
            Me.mカナ氏名S = New String(intUbound) {}
            Me.m性別S = New String(intUbound) {}
            Me.m生年月日D = New Date(intUbound) {}
            Me.m年齢I = New Integer(intUbound) {}
            Me.m続柄コードS = New String(intUbound) {}
            Me.m続柄名S = New String(intUbound) {}
            Me.m現住所住所コードS = New String(intUbound) {}
            Me.m現住所郵便番号S = New String(intUbound) {}
            Me.m現住所0S = New String(intUbound) {}
            Me.m現住所1S = New String(intUbound) {}
            Me.m電話番号S = New String(intUbound) {}
            Me.m住民日S = New String(intUbound) {}
            Me.m消除日S = New String(intUbound) {}
            Me.m消除事由コードS = New String(intUbound) {}
            Me.m消除事由S = New String(intUbound) {}
            Me.m異動先住所0S = New String(intUbound) {}
            Me.m異動先住所1S = New String(intUbound) {}
            Me.m給付額I = New Integer(intUbound) {}
            Me.m給付辞退B = New Boolean(intUbound) {}
            Me.m成年被後見人B = New Boolean(intUbound) {}
            Me.mDVB = New Boolean(intUbound) {}
            ' An array of ArrayList references whose elements start as Nothing; each member's list
            ' is created while the rows are copied.
            Me.m加算対象項目 = New ArrayList(intUbound) {}
            Me.m返金対象B = New Boolean(intUbound) {}

        Else

            ' A negative bound gives empty arrays instead of Nothing, so Length checks such as the
            ' one in setPersonDataOrder still work.
            Me.m個人番号L = New Long() {}
            Me.m個人国籍区分I = New Integer() {}
            Me.m漢字氏名S = New String() {}
            Me.mカナ氏名S = New String() {}
            Me.m性別S = New String() {}
            Me.m生年月日D = New Date() {}
            Me.m年齢I = New Integer() {}
            Me.m続柄コードS = New String() {}
            Me.m続柄名S = New String() {}
            Me.m現住所住所コードS = New String() {}
            Me.m現住所郵便番号S = New String() {}
            Me.m現住所0S = New String() {}
            Me.m現住所1S = New String() {}
            Me.m電話番号S = New String() {}
            Me.m住民日S = New String() {}
            Me.m消除日S = New String() {}
            Me.m消除事由コードS = New String() {}
            Me.m消除事由S = New String() {}
            Me.m異動先住所0S = New String() {}
            Me.m異動先住所1S = New String() {}
            Me.m給付額I = New Integer() {}
            Me.m給付辞退B = New Boolean() {}
            Me.m成年被後見人B = New Boolean() {}
            Me.mDVB = New Boolean() {}
            Me.m加算対象項目 = New ArrayList() {}
            Me.m返金対象B = New Boolean() {}
        End If

    End Sub

#End Region

#Region "画面表示メソッド"

    ''' <summary>
    ''' 画面上のコントロールをクリアする
    ''' </summary>
    Private Sub clearControl()

        ' Setting makes the grid and checkbox handlers ignore the events raised while controls are
        ' cleared.
        Me.mFormState = FormState.Setting

        ' Clears every control on the header panel, which includes the search boxes.
        Me.ClearControlOnContainer(Me.pnlHeader)

        ' Also hides the warning labels and the add-item combo, and disables the representative
        ' checkbox.
        Me.clearPersonControl()

        ' Clears the family grid through the shared base helper, which is passed the amount
        ' column.
        Me.ClearListTable(Me.dgvFamilyInfo, FamilyCol.給付額C)

        Dim intC1 As Integer
        ' Any rows left after clearing are marked as non-data, so selecting them does nothing.
        For intC1 = 0 To Me.dgvFamilyInfo.RowCount - 1
            Me.dgvFamilyInfo.Rows(intC1).Tag = False
        Next

        ' Update and delete stay disabled until a search succeeds.
        Me.btnUpdate.Enabled = False
        Me.btnDelete.Enabled = False

        ' Ends in SearchWait, which blocks every handler that needs a loaded record.
        Me.mFormState = FormState.SearchWait

    End Sub

    ''' <summary>
    ''' 給付情報に対応するデータを配列等に保持する内部変数をクリアする
    ''' </summary>
    Private Sub clearData()

        ' MinValue marks that no member is shown; the checkbox handler checks the bounds before
        ' using it.
        mIndexActivePerson = Integer.MinValue
        Me.mバーコードS = String.Empty
        ' The MinValue sentinels mark empty fields; isUsableDelete checks m世帯コードL against
        ' Long.MinValue.
        Me.m国籍区分I = Integer.MinValue
        Me.m世帯コードL = Long.MinValue
        Me.m進捗状況I = ProgressCode.None
        Me.m支給番号L = Long.MinValue
        Me.m送付番号L = Long.MinValue
        Me.m代表者個人番号L = Long.MinValue

        ' Zero members keeps the grid loops and the member bounds checks from reading the arrays,
        ' which are set to Nothing below.
        Me.m世帯人数I = 0

        '本人のテキスト項目
        Me.m国籍区分S = String.Empty

        ' 世帯員配列のクリア
        Me.m個人番号L = Nothing
        ' The arrays are set to Nothing rather than emptied, so only code that checks m世帯人数I first
        ' can run safely afterwards.
        Me.m個人国籍区分I = Nothing
        Me.m漢字氏名S = Nothing
        Me.mカナ氏名S = Nothing
        Me.m性別S = Nothing
        Me.m生年月日D = Nothing
        Me.m年齢I = Nothing
        Me.m続柄コードS = Nothing
        Me.m続柄名S = Nothing
        Me.m現住所住所コードS = Nothing
        Me.m現住所郵便番号S = Nothing
        Me.m現住所0S = Nothing
        Me.m現住所1S = Nothing
        Me.m電話番号S = Nothing
        Me.m住民日S = Nothing
        Me.m消除日S = Nothing
        Me.m消除事由コードS = Nothing
        Me.m消除事由S = Nothing
        Me.m異動先住所0S = Nothing
        Me.m異動先住所1S = Nothing
        Me.m給付額I = Nothing
        Me.m給付辞退B = Nothing
        Me.m成年被後見人B = Nothing
        Me.mDVB = Nothing
        Me.m返金対象B = Nothing

        ' Each member's add-item list is cleared before the array is dropped, so the master item
        ' references are released.
        If Not m加算対象項目 Is Nothing Then
            For i As Integer = 0 To Me.m加算対象項目.Length - 1
                If Not Me.m加算対象項目(i) Is Nothing Then
                    Me.m加算対象項目(i).Clear()
                    Me.m加算対象項目(i) = Nothing
                End If
            Next
            Me.m加算対象項目 = Nothing
        End If

        '更新する代表者の個人番号
        Me.mE代表者個人番号L = Long.MinValue
        ' Together with the line above, these MinValue sentinels make btnUpdate_Click report that
        ' no representative is set.
        Me.mE代表者国籍区分I = Integer.MinValue

    End Sub

    ''' <summary>
    ''' 指定した給付情報を削除する
    ''' </summary>
    ''' <returns>更新に成功した場合真、失敗した場合偽</returns>
    Private Function deleteData() As Boolean

        ' トランザクション処理開始
        '-------------------------------------------------

        Dim success As Boolean

        Dim strSQL As String

        ' The whole delete runs in one database transaction; each later step runs only while
        ' success is still True.
        success = gobjDB.DbBeginTrans()

        If Not success Then
            ' If the transaction could not start, every later step is skipped and the rollback at
            ' the end still runs.
            Me.ShowErrorMessageDB("給付情報の削除準備中にエラーが発生しました。", gobjDB.エラー内容)
        End If

        If success Then
            '履歴情報保存

            ''Deleteの処理
            success = gobjHistory.InsertHistoryProvision(gSystemMode, Me.m国籍区分I, Me.m世帯コードL, HistoryAction.DELETE)
            ' The history calls run before any DELETE, all keyed by mode, loaded nationality and
            ' household code, and the first failing call stops the chain.
            If success Then
                ' Both variants of the payment-information history, True and False, are recorded.
                success = gobjHistory.InsertHistoryPayInfo(True, gSystemMode, Me.m国籍区分I, Me.m世帯コードL, HistoryAction.DELETE)
            End If
            If success Then
                success = gobjHistory.InsertHistoryPayInfo(False, gSystemMode, Me.m国籍区分I, Me.m世帯コードL, HistoryAction.DELETE)
            End If
            If success Then
                ' The memo history is written after the payment history.
                success = gobjHistory.InsertHistoryMemo(gSystemMode, Me.m国籍区分I, Me.m世帯コードL, HistoryAction.DELETE)
            End If

            ' Any history failure gets one message, with the error text taken from gobjHistory.
            If Not success Then
                Me.ShowErrorMessageDB("処理履歴の登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
            End If
        End If

        If success Then
            '定額給付情報削除

            strSQL = "DELETE " & Me.TableAccept("定額給付情報")
            ' Each DELETE uses the same three-part key: mode, the nationality as loaded, and the
            ' household code.
            strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL &= " AND [国籍区分]=" & Me.m国籍区分I.ToString
            strSQL &= " AND [世帯コード]=" & Me.m世帯コードL.ToString
            strSQL &= ";"

            ' On failure, the later deletes are skipped and the transaction is rolled back.
            success = gobjDB.DbExecute(strSQL, 60)

            If Not success Then
                Me.ShowErrorMessageDB("給付情報の削除中にエラーが発生しました。", gobjDB.エラー内容)
            End If

        End If

        ' Transfer records for the household are deleted next.
        If success Then
            '振込情報削除

            strSQL = "DELETE " & Me.TableAccept("振込情報")
            strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL &= " AND [国籍区分]=" & Me.m国籍区分I.ToString
            strSQL &= " AND [世帯コード]=" & Me.m世帯コードL.ToString
            strSQL &= ";"

            success = gobjDB.DbExecute(strSQL, 60)

            If Not success Then
                Me.ShowErrorMessageDB("振込情報の削除中にエラーが発生しました。", gobjDB.エラー内容)
            End If

        End If

        ' Refund account records are deleted after the transfer records.
        If success Then
            '返金口座情報削除

            strSQL = "DELETE " & Me.TableAccept("返金口座情報")
            strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL &= " AND [国籍区分]=" & Me.m国籍区分I.ToString
            strSQL &= " AND [世帯コード]=" & Me.m世帯コードL.ToString
            strSQL &= ";"

            success = gobjDB.DbExecute(strSQL, 60)

            If Not success Then
                Me.ShowErrorMessageDB("返金口座情報の削除中にエラーが発生しました。", gobjDB.エラー内容)
            End If

        End If


        ' Memo records use a different table prefix, TableMemo, but the same key.
        If success Then
            'メモ情報削除

            strSQL = "DELETE " & Me.TableMemo("メモ情報")
            strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL &= " AND [国籍区分]=" & Me.m国籍区分I.ToString
            strSQL &= " AND [世帯コード]=" & Me.m世帯コードL.ToString
            strSQL &= ";"

            success = gobjDB.DbExecute(strSQL, 60)

            If Not success Then
                Me.ShowErrorMessageDB("メモ情報の削除中にエラーが発生しました。", gobjDB.エラー内容)
            End If

        End If

        ' トランザクション処理終了
        If success Then
            ' The commit happens only if every history insert and every delete succeeded; any
            ' failure, including a failed commit, leads to the rollback below.
            success = gobjDB.DbCommitTrans()
            If Not success Then
                Me.ShowErrorMessageDB("給付情報の削除処理中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If

        ' トランザクション失敗時ロールバック
        If Not success Then gobjDB.DbRollbackTrans()

        ' btnDelete_Click clears the screen only when this is True.
        Return success

    End Function

    ''' <summary>
    ''' 個人情報に関連するコントロールをクリアする
    ''' </summary>
    Private Sub clearPersonControl()

        ' Clears every control on the member detail panel.
        Me.ClearControlOnContainer(Me.pnlPersonInfo)

        ' The checkbox is enabled again only by showPersonData, so it cannot be clicked while no
        ' member is shown.
        Me.chkHouseholder.Enabled = False

        ' The combo is shown only when a member has more than one add item.
        Me.cmbAddItem.Visible = False
        Me.lblAttention1.Visible = False
        Me.lblAttention2.Visible = False
        ' The warning and decline labels start hidden; showPersonData shows them from the member's
        ' flags.
        Me.lblDecline.Visible = False

        ' The refund label also starts hidden.
        Me.lblRepayment.Visible = False

        ' Clears every control on the registration panel.
        Me.ClearControlOnContainer(Me.pnlRegistrantInfo)

    End Sub

    ''' <summary>
    ''' キーワードによる検索を行う
    ''' </summary>
    ''' <returns>成功時真を返す</returns>
    Private Function keywordSearch() As Boolean

        Dim strSqlCondition As String
        ' The condition is a FROM ... WHERE fragment shared by the count and data queries; Nothing
        ' means validation failed and a message was already shown.
        strSqlCondition = Me.keywordSearch_GetSqlCondition

        ' Nothing counts as empty, so a failed validation ends the search here.
        If String.IsNullOrEmpty(strSqlCondition) Then
            'バリデートエラー時

            Return False
        End If

        ' Busy state is set only after validation, so input errors do not flash the wait cursor.
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False

        '登録件数の取得
        Dim intDataCount As Integer = Me.keywordSearch_GetDataCount(strSqlCondition)

        ' The count helper returns MinValue for an error, for zero matches and for more than 100
        ' matches, and has already shown the message.
        Dim success As Boolean = (intDataCount <> Integer.MinValue)
        Dim rsT As ADODB.Recordset
        rsT = Nothing

        If success Then
            'ソート条件取得
            Dim strSqlOrder As String
            ' The sort order is derived from which conditions appear in the fragment.
            strSqlOrder = Me.keywordSearch_GetSqlOrder(strSqlCondition)

            'データの取得
            Dim strSQL As String
            ' The list shows barcode, kanji name, gender, birth date and payment number of the
            ' representative joined in the condition.
            strSQL = "SELECT d.[バーコード],p.[漢字氏名],v1.[翻訳１]AS[性別S],"
            strSQL &= Me.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D],d.[支給番号]"
            ' The condition fragment starts with " FROM", so it is appended directly after the
            ' column list.
            strSQL &= strSqlCondition
            strSQL &= strSqlOrder
            strSQL &= ";"
            success = gobjDB.RsSelect(strSQL, rsT, 60)

            If Not success Then
                Me.ShowErrorMessageDB("検索中にエラーが発生しました。", gobjDB.エラー内容)
                rsT = Nothing
            End If
        End If

        Dim temp(,) As String
        temp = Nothing

        If success Then

            Try
                ' The count can change between the two queries; an empty result here is reported
                ' as no data.
                success = Not rsT.EOF
                If Not success Then
                    Me.ShowErrorMessageCommon("該当する情報がありません。", Me.Text)
                End If

                If success Then
                    'データ格納

                    ReDim temp(4, intDataCount - 1)

                    ' intRow walks the recordset one row at a time while filling temp.
                    Dim intRow As Integer
                    Dim strProvideNo As String

                    ' The loop runs for the count from the earlier query, not until EOF.
                    For intRow = 0 To intDataCount - 1

                        ' Row layout of temp: 0 barcode, 1 kanji name, 2 formatted birth date, 3
                        ' gender, 4 payment number.
                        temp(0, intRow) = GetDBString(rsT.Fields("バーコード").Value)
                        temp(1, intRow) = GetDBString(rsT.Fields("漢字氏名").Value)
                        temp(2, intRow) = Me.GetSearchFormatBD(GetDBDate(rsT.Fields("生年月日D").Value))
                        temp(3, intRow) = GetDBString(rsT.Fields("性別S").Value)

                        ' The payment number is left-padded with zeros to the length of that row's
                        ' barcode; with a 12-character barcode, 345 becomes "000000000345".
                        strProvideNo = GetDBLong(rsT.Fields("支給番号").Value).ToString.PadLeft(temp(0, intRow).Length, "0"c)
                        temp(4, intRow) = strProvideNo

                        rsT.MoveNext()

                    Next

                End If

            Catch ex As Exception
                ' Any exception while filling the list fails the search and shows the exception
                ' message.
                Me.ShowErrorMessageDB("検索中にエラーが発生しました。", ex.Message)
                success = False
            Finally
                '終了処理
                rsT.Close()
                ' The Finally block closes the recordset on every path through the Try.
                rsT = Nothing
            End Try

        End If

        If success Then
            '検索データから選択する

            Dim strBarcode As String
            ' SearchDataExtract receives the five-row table and returns the chosen barcode; an
            ' empty result ends the search as a failure.
            strBarcode = Me.SearchDataExtract(temp)

            ' An empty barcode means no row was chosen, so no barcode search runs.
            success = Not String.IsNullOrEmpty(strBarcode)

            If success Then
                'バーコード検索

                success = Me.barcodeSearch(strBarcode)
            End If

        End If

        ' Restores the form even when the barcode search failed, although that search restores it
        ' too.
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False

        ' The click handler ignores this result.
        Return success

    End Function

    ''' <summary>
    ''' 指定した条件に合致する件数を取得する
    ''' </summary>
    ''' <param name="strSqlCondition">検索に使用するWHERE句を含む条件式</param>
    ''' <returns>成功した場合、件数、失敗はInteger.MinValueを返す</returns>
    Private Function keywordSearch_GetDataCount(ByRef strSqlCondition As String) As Integer

        Dim strSQL As String
        ' The count query uses the same FROM/WHERE fragment as the data query, so the two agree on
        ' which rows match.
        strSQL = "SELECT Count(*)AS[件数]" & strSqlCondition & ";"

        Dim rsT As ADODB.Recordset
        rsT = Nothing

        ' On a query failure the message is shown and MinValue is returned, the value
        ' keywordSearch treats as failure.
        If Not gobjDB.RsSelect(strSQL, rsT, 60) Then

            Me.ShowErrorMessageDB("検索準備中にエラーが発生しました。", gobjDB.エラー内容)
            rsT = Nothing
            Return Integer.MinValue

        End If

        Dim success As Boolean = True

        ' The count is held in a Long, and Integer.MinValue marks an error in the Catch block.
        Dim intC1 As Long = 0

        Try
            ' An empty recordset leaves the count at 0, which is then reported as no data.
            If Not rsT.EOF Then
                intC1 = GetDBLong(rsT.Fields("件数").Value)
            End If
        Catch ex As Exception
            Me.ShowErrorMessageDB("検索準備中にエラーが発生しました。", ex.Message)
            ' The sentinel tells the code after the Try that the count could not be read.
            intC1 = Integer.MinValue
        Finally
            rsT.Close()
            rsT = Nothing
        End Try

        ' Error case; its message was already shown in the Catch block.
        If intC1 = Integer.MinValue Then
            Return Integer.MinValue
        End If

        '件数チェック
        Dim strMessage As String
        strMessage = Nothing
        ' Counts from 1 to 100 go ahead: 100 is accepted, 101 is rejected as too many, and 0 as no
        ' data.
        If intC1 < 1 Then
            strMessage = "該当する情報がありません。"
        ElseIf intC1 > 100 Then
            strMessage = "該当する情報が " & 100.ToString & "件以上存在します。" & vbCrLf &
                         "検索条件を確認してください。"
        End If

        If Not String.IsNullOrEmpty(strMessage) Then
            Me.ShowErrorMessageCommon(strMessage, Me.Text)
            Return Integer.MinValue
        End If

        ' Within 1 to 100, so the narrowing conversion cannot overflow.
        Return CType(intC1, Integer)

    End Function

    ''' <summary>
    ''' SqlServer用SQL条件文を作成する
    ''' </summary>
    ''' <returns>作成に成功時SQL文字列、失敗した場合Nothingを返す</returns>
    Private Function keywordSearch_GetSqlCondition() As String

        'バーコードを入力した状態ならバーコード検索を行うべき
        Dim strBarcode As String = Me.txtBarcode.Text.Trim
        ' Keyword search is refused while the barcode box has text, so the user chooses one way of
        ' searching.
        If Not String.IsNullOrEmpty(strBarcode) Then
            Me.ShowErrorMessageInput("バーコードを入力した状態での検索は実行できません。")
            Me.txtBarcode.SelectAll()
            Return Nothing
        End If


        Dim strSQL As String

        ' The parentheses wrap the first join so the gender join applies to the result of the
        ' first one.
        strSQL = " FROM ("
        strSQL &= Me.TableAccept("定額給付情報") & " d"
        strSQL &= " LEFT JOIN " & Me.TableRecipient("個人情報") & " p"
        ' The person table is joined on the representative number, so the name, birth date, person
        ' number and address criteria all match the representative only.
        strSQL &= " ON d.[世帯コード]=p.[世帯コード] AND d.[代表者番号]=p.[個人番号])"
        strSQL &= " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1"
        strSQL &= " ON p.[性別]=v1.[キー１]"
        strSQL &= " WHERE d.[種別コード]=" & gSystemMode.ToString

        ' Same status limit as the barcode query, so records found by keyword can also be loaded
        ' by barcode.
        strSQL &= " AND [状態フラグ]<" & 90.ToString  '給付限度額以上は表示しない

        ' エラー処理用
        Dim strError As String = Nothing
        ' The first field that fails validation sets this, and its text is selected when the error
        ' is shown.
        Dim objErrorControl As Control = Nothing

        '取得条件作成

        Dim blnId As Boolean = False                '検索フラグ
        ' blnId records that any criterion was entered; blnKey records an exact identifier
        ' (payment number, send number, full birth date or person number), which is enough on its
        ' own.
        Dim blnKey As Boolean = False               'キー指定

        ' intLen adds up the characters of the partial-match inputs, which are compared with
        ' cInputTextLengthMin when no exact identifier is given.
        Dim intLen As Integer = 0                   '入力文字数
        Dim strInput As String                      'Input
        Dim lngNo As Long = Long.MinValue           'Number
        ' Once blnOK is False, the remaining fields are skipped, so only the first invalid field
        ' is reported.
        Dim blnOK As Boolean = True

        strInput = Me.txtProvideNo.Text.Trim
        If Not String.IsNullOrEmpty(strInput) Then

            blnId = True                    'Flag
            blnKey = True                   'Flag

            ' Only whole numbers that fit in a Long are accepted; anything else is an input error.
            blnOK = Long.TryParse(strInput, lngNo)

            If blnOK Then
                strSQL &= " AND d.[支給番号]=" & lngNo.ToString
            Else
                ' The message uses the label text shown on the form.
                strError = Me.lblH_ProvideNo.Text & "には数字を入力してください。"
                objErrorControl = Me.txtProvideNo
            End If

        End If

        If blnOK Then
            strInput = Me.txtSendDocNo.Text.Trim
            If Not String.IsNullOrEmpty(strInput) Then

                blnId = True                    'Flag
                blnKey = True                   'Flag

                ' The send number is parsed the same way as the payment number.
                blnOK = Long.TryParse(strInput, lngNo)

                If blnOK Then
                    ' 申請書送付番号が入力コントロール側12桁以下　データベース側20桁のため↓のようにする
                    strSQL &= " AND CONVERT(bigint,d.[送付番号])=" & lngNo.ToString
                Else
                    strError = Me.lblH_SendDocNo.Text & "には数字を入力してください。"
                    objErrorControl = Me.txtSendDocNo
                End If

            End If
        End If

        If blnOK Then
            strInput = Me.txtPersonNameKana.Text.Trim
            If Not String.IsNullOrEmpty(strInput) Then

                blnId = True                    'Flag
                ' Kana name text counts towards the minimum-length rule but is not an exact key.
                intLen = intLen + strInput.Length

                ' The kana and kanji names both use wildcard mode 0 of GetSQLOutWild; the address
                ' code uses mode 1.
                strSQL &= " AND p.[カナ氏名] LIKE " & Me.GetSQLOutWild(strInput, 0)
            End If
        End If

        If blnOK Then
            strInput = Me.txtPersonName.Text.Trim
            If Not String.IsNullOrEmpty(strInput) Then

                blnId = True                    'Flag
                intLen = intLen + strInput.Length

                ' Kanji name text counts towards the same minimum-length total as the kana name.
                strSQL &= " AND p.[漢字氏名] LIKE " & Me.GetSQLOutWild(strInput, 0)
            End If
        End If

        If blnOK Then
            ' Called before Text is read, so the box's lost-focus handling has been applied to its
            ' content.
            Me.txtPersonBD.ActionLostFocus()
            Dim strValue As String
            strInput = Me.txtPersonBD.Text.Trim
            If Not String.IsNullOrEmpty(strInput) Then

                blnId = True                    'Flag

                ' GetSqlDateTextValue yields the date as digits; empty means the input could not
                ' be used as a date.
                strValue = Me.GetSqlDateTextValue(strInput)
                blnOK = Not String.IsNullOrEmpty(strValue)
                If blnOK Then
                    ' "1980" gives LIKE '1980____' and adds 2 to intLen; "198005" gives LIKE
                    ' '198005__' and adds 4; eight digits give an exact match and count as a key.
                    ' Any other length adds no condition but still counts as a criterion.
                    Select Case strValue.Length
                        Case 4
                            '年
                            strSQL &= " AND p.[生年月日] LIKE '" & strValue & "____'"
                            ' A year alone adds 2, which meets the minimum of 2 by itself.
                            intLen = intLen + 2
                        Case 6
                            '年月
                            strSQL &= " AND p.[生年月日] LIKE '" & strValue & "__'"
                            intLen = intLen + 4
                        Case 8
                            '年月日
                            strSQL &= " AND p.[生年月日]='" & strValue & "'"
                            blnKey = True
                    End Select
                Else
                    strError = Me.lblH_PersonBD.Text & "に日付として使用できない値が入力されています。"
                    objErrorControl = Me.txtPersonBD
                End If

            End If
        End If

        If blnOK Then
            strInput = Me.txtPersonNo.Text.Trim
            If Not String.IsNullOrEmpty(strInput) Then

                blnId = True                    'Flag
                blnKey = True                   'Flag

                ' The person number must parse as a Long, like the other numeric fields.
                blnOK = Long.TryParse(strInput, lngNo)

                If blnOK Then
                    ' Exact match on the representative's person number.
                    strSQL &= " AND p.[個人番号]=" & lngNo.ToString
                Else
                    strError = Me.lblH_PersonNo.Text & "には数字を入力してください。"
                    objErrorControl = Me.txtPersonNo
                End If

            End If
        End If

        If blnOK Then
            strInput = Me.txtAddressCode.Text.Trim
            If Not String.IsNullOrEmpty(strInput) Then

                blnId = True                    'Flag
                ' Address code length counts towards the minimum-length rule.
                intLen = intLen + strInput.Length

                strSQL &= " AND p.[現住所住所コード] LIKE " & Me.GetSQLOutWild(strInput, 1)
            End If
        End If

        ' At least one field must be filled.
        If blnOK Then
            blnOK = blnId
            If Not blnOK Then
                strError = "検索条件を入力してください。"
            End If
        End If

        ' Without an exact key, the partial inputs must reach the minimum: kana "ア" alone (1) is
        ' rejected, "アイ" (2) is accepted.
        If blnOK Then
            If Not blnKey Then
                blnKey = (intLen >= cInputTextLengthMin)
            End If
            blnOK = blnKey
            If Not blnOK Then
                strError = "検索条件が少なすぎます。"
            End If
        End If

        ' The error message is shown only when one was set, and the failing box's text is
        ' selected.
        If Not blnOK Then
            If Not String.IsNullOrEmpty(strError) Then
                Me.ShowErrorMessageInput(strError)
            End If
            If Not (objErrorControl Is Nothing) Then
                ' The stored control is cast to TextBox to select its text.
                DirectCast(objErrorControl, TextBox).SelectAll()
            End If
            Return Nothing
        End If

        ' A FROM ... WHERE fragment with no SELECT and no ORDER BY, so both the count and the data
        ' query can use it.
        Return strSQL

    End Function


    ''' <summary>
    ''' SqlServer用 ORDER BY 文を作成する
    ''' </summary>
    ''' <param name="strCondition">パラメーターの情報を含むText文字列</param>
    ''' <returns>ORDER BY句を含む文字列</returns>
    Private Function keywordSearch_GetSqlOrder(ByRef strCondition As String) As String

        Dim strSQLOrder As String
        ' The fragment starts with " FROM", so any real match is at an index above 0. Priority:
        ' kana, then kanji, then birth date, with birth date also used when none of them was
        ' entered.
        If strCondition.IndexOf("[カナ氏名]") > 0 Then
            strSQLOrder = "p.[カナ氏名]ASC,p.[漢字氏名]ASC,p.[生年月日]ASC"
        ElseIf strCondition.IndexOf("[漢字氏名]") > 0 Then
            strSQLOrder = "p.[漢字氏名]ASC,p.[カナ氏名]ASC,p.[生年月日]ASC"
        ElseIf strCondition.IndexOf("[生年月日]") > 0 Then
            strSQLOrder = "p.[生年月日]ASC,p.[カナ氏名]ASC,p.[漢字氏名]ASC"
        Else
            strSQLOrder = "p.[生年月日]ASC,p.[漢字氏名]ASC,p.[カナ氏名]ASC"
        End If

        ' An address code criterion puts the address code ahead of the name or birth date sort.
        If strCondition.IndexOf("[現住所住所コード]") > 0 Then
            strSQLOrder = "p.[現住所住所コード]ASC," & strSQLOrder
        End If

        ' An exact person number criterion puts person number first; otherwise person number is
        ' the last tiebreaker.
        If strCondition.IndexOf("p.[個人番号]=") > 0 Then
            strSQLOrder = "p.[個人番号]ASC," & strSQLOrder
        Else
            strSQLOrder &= ",p.[個人番号]ASC"
        End If

        ' A send number criterion is placed ahead of everything added so far.
        If strCondition.IndexOf("[送付番号]") > 0 Then
            strSQLOrder = "d.[送付番号]ASC," & strSQLOrder
        End If

        ' Prepended last, so the payment number becomes the primary sort; payment number plus kana
        ' gives 支給番号, カナ氏名, 漢字氏名, 生年月日, 個人番号.
        If strCondition.IndexOf("[支給番号]") > 0 Then
            strSQLOrder = "d.[支給番号]ASC," & strSQLOrder
        End If

        ' Returned with a leading space, so it can be appended directly after the condition.
        Return " ORDER BY " & strSQLOrder

    End Function

#End Region

    ''' <summary>
    ''' 給付情報を削除可能であるとみなす場合真を返す
    ''' </summary>
    ''' <returns></returns>
    Private ReadOnly Property isUsableDelete() As Boolean
        Get
            ' A household counts as deletable once its code is loaded; clearData resets the code
            ' to Long.MinValue.
            If Me.m世帯コードL = Long.MinValue Then Return False
            Return True
        End Get
    End Property

    ''' <summary>
    ''' 個人情報設定の順序の指定に従って代表者を先頭に移動する
    ''' </summary>
    Private Sub setPersonDataOrder()

        ' With fewer than two members there is nothing to move.
        If Me.m個人番号L.Length < 2 Then Exit Sub

        ' The representative is already first, for example right after a search where it sorted
        ' first.
        If Me.m個人番号L(0) = Me.m代表者個人番号L Then Exit Sub

        Dim intC1 As Integer
        ' Finds the representative, saves its values, shifts the earlier members down one place
        ' and puts it at index 0. [A,B,R,C] becomes [R,A,B,C], and the other members keep their
        ' relative order.
        For intC1 = 1 To Me.m個人番号L.Length - 1
            ' If the representative number is not in the household, the loop ends with nothing
            ' moved.
            If Me.m個人番号L(intC1) <> Me.m代表者個人番号L Then Continue For

            Dim lngIndividualNo As Long = Me.m個人番号L(intC1)
            Dim intNationality As Integer = Me.m個人国籍区分I(intC1)
            Dim strKanjiName As String = Me.m漢字氏名S(intC1)
            Dim strKanaName As String = Me.mカナ氏名S(intC1)
            Dim strSex As String = Me.m性別S(intC1)
            Dim dtmBirthDate As Date = Me.m生年月日D(intC1)
            Dim intAge As Integer = Me.m年齢I(intC1)
            Dim strRelationshipCode As String = Me.m続柄コードS(intC1)
            Dim strRelationshipName As String = Me.m続柄名S(intC1)
            Dim strCurrentAddressCode As String = Me.m現住所住所コードS(intC1)
            Dim strCurrentZipCode As String = Me.m現住所郵便番号S(intC1)
            Dim strCurrentAddress1 As String = Me.m現住所0S(intC1)
            Dim strCurrentAddress2 As String = Me.m現住所1S(intC1)
            Dim strTelNo As String = Me.m電話番号S(intC1)
            Dim strRegistrantDate As String = Me.m住民日S(intC1)
            Dim strDeleteDate As String = Me.m消除日S(intC1)
            Dim strDeleteCode As String = Me.m消除事由コードS(intC1)
            Dim strDeleteText As String = Me.m消除事由S(intC1)
            Dim strMoveAddress1 As String = Me.m異動先住所0S(intC1)
            Dim strMoveAddress2 As String = Me.m異動先住所1S(intC1)
            Dim intPayAmount As Integer = Me.m給付額I(intC1)
            Dim blnDeclines As Boolean = Me.m給付辞退B(intC1)
            Dim blnLegalGuardian As Boolean = Me.m成年被後見人B(intC1)
            Dim blnDV As Boolean = Me.mDVB(intC1)
            ' Only the list reference is saved; the same ArrayList object moves with the member.
            Dim objAddItem As ArrayList = Me.m加算対象項目(intC1)
            Dim blnRepayment As Boolean = Me.m返金対象B(intC1)

            Dim intC2 As Integer
            ' Runs backwards, so each slot is copied down before it is overwritten.
            For intC2 = intC1 - 1 To 0 Step -1
                Dim intTo As Integer = intC2 + 1
                Me.m個人番号L(intTo) = Me.m個人番号L(intC2)
                Me.m個人国籍区分I(intTo) = Me.m個人国籍区分I(intC2)
                Me.m漢字氏名S(intTo) = Me.m漢字氏名S(intC2)
                Me.mカナ氏名S(intTo) = Me.mカナ氏名S(intC2)
                Me.m性別S(intTo) = Me.m性別S(intC2)
                Me.m生年月日D(intTo) = Me.m生年月日D(intC2)
                Me.m年齢I(intTo) = Me.m年齢I(intC2)
                Me.m続柄コードS(intTo) = Me.m続柄コードS(intC2)
                Me.m続柄名S(intTo) = Me.m続柄名S(intC2)
                Me.m現住所住所コードS(intTo) = Me.m現住所住所コードS(intC2)
                Me.m現住所郵便番号S(intTo) = Me.m現住所郵便番号S(intC2)
                Me.m現住所0S(intTo) = Me.m現住所0S(intC2)
                Me.m現住所1S(intTo) = Me.m現住所1S(intC2)
                Me.m電話番号S(intTo) = Me.m電話番号S(intC2)
                Me.m住民日S(intTo) = Me.m住民日S(intC2)
                Me.m消除日S(intTo) = Me.m消除日S(intC2)
                Me.m消除事由コードS(intTo) = Me.m消除事由コードS(intC2)
                Me.m消除事由S(intTo) = Me.m消除事由S(intC2)
                Me.m異動先住所0S(intTo) = Me.m異動先住所0S(intC2)
                Me.m異動先住所1S(intTo) = Me.m異動先住所1S(intC2)
                Me.m給付額I(intTo) = Me.m給付額I(intC2)
                Me.m給付辞退B(intTo) = Me.m給付辞退B(intC2)
                Me.m成年被後見人B(intTo) = Me.m成年被後見人B(intC2)
                Me.mDVB(intTo) = Me.mDVB(intC2)
                Me.m加算対象項目(intTo) = Me.m加算対象項目(intC2)
                Me.m返金対象B(intTo) = Me.m返金対象B(intC2)

            Next

            ' The saved representative is written into the slot freed by the shift.
            Me.m個人番号L(0) = lngIndividualNo
            Me.m個人国籍区分I(0) = intNationality
            Me.m漢字氏名S(0) = strKanjiName
            Me.mカナ氏名S(0) = strKanaName
            Me.m性別S(0) = strSex
            Me.m生年月日D(0) = dtmBirthDate
            Me.m年齢I(0) = intAge
            Me.m続柄コードS(0) = strRelationshipCode
            Me.m続柄名S(0) = strRelationshipName
            Me.m現住所住所コードS(0) = strCurrentAddressCode
            Me.m現住所郵便番号S(0) = strCurrentZipCode
            Me.m現住所0S(0) = strCurrentAddress1
            Me.m現住所1S(0) = strCurrentAddress2
            Me.m電話番号S(0) = strTelNo
            Me.m住民日S(0) = strRegistrantDate
            Me.m消除日S(0) = strDeleteDate
            Me.m消除事由コードS(0) = strDeleteCode
            Me.m消除事由S(0) = strDeleteText
            Me.m異動先住所0S(0) = strMoveAddress1
            Me.m異動先住所1S(0) = strMoveAddress2
            Me.m給付額I(0) = intPayAmount
            Me.m給付辞退B(0) = blnDeclines
            Me.m成年被後見人B(0) = blnLegalGuardian
            Me.mDVB(0) = blnDV
            Me.m加算対象項目(0) = objAddItem
            Me.m返金対象B(0) = blnRepayment

            ' Only the first member with the representative number is moved.
            Exit For

        Next

    End Sub

    ''' <summary>
    ''' データを表示する
    ''' </summary>
    Private Sub showData()

        ' clearControl empties the header, detail panel and grid and disables the buttons; the
        ' state is then held at Setting for the whole fill, and callers set Shown afterwards.
        Me.clearControl()

        Me.mFormState = FormState.Setting

        '受付情報
        Me.txtBarcode.Text = Me.mバーコードS
        ' MinValue sentinels would show as large negative numbers, but showData is called only
        ' after a successful load.
        Me.txtProvideNo.Text = Me.m支給番号L.ToString
        Me.txtSendDocNo.Text = Me.m送付番号L.ToString
        Me.lblNationality.Text = Me.m国籍区分S

        ' Removes all rows so that row index equals member index for the rows added below.
        Me.dgvFamilyInfo.Rows.Clear()

        Dim intC1 As Integer
        For intC1 = 0 To Me.m世帯人数I - 1

            ' One string per grid column, indexed by FamilyCol; every entry starts empty.
            Dim temp(Me.dgvFamilyInfo.ColumnCount - 1) As String

            Dim intC2 As Integer
            For intC2 = 0 To temp.Length - 1
                temp(intC2) = String.Empty
            Next

            Dim blnShownThisPerson As Boolean = True

            ' For a member with the DV flag, name, kana and birth date are shown only when
            ' IsShowPersonDataDV allows it.
            If Me.mDVB(intC1) Then
                blnShownThisPerson = Me.IsShowPersonDataDV

            End If

            ' The status column shows the DV text first; the adult-ward text appears only without
            ' the DV flag.
            If Me.mDVB(intC1) Then
                temp(FamilyCol.状況C) = TEXT_PERSON_ATTRIBUTE_DV
            ElseIf Me.m成年被後見人B(intC1) Then
                temp(FamilyCol.状況C) = TEXT_PERSON_ATTRIBUTE_ADULTWARD
            End If

            If blnShownThisPerson Then
                temp(FamilyCol.漢字氏名C) = Me.m漢字氏名S(intC1)
            End If
            temp(FamilyCol.続柄C) = Me.m続柄名S(intC1)
            temp(FamilyCol.性別C) = Me.m性別S(intC1)
            ' Negative ages are left blank.
            If Me.m年齢I(intC1) >= 0 Then
                temp(FamilyCol.年齢C) = Me.m年齢I(intC1).ToString
            End If

            If blnShownThisPerson Then
                temp(FamilyCol.生年月日C) = Me.GetSearchFormatBD(Me.m生年月日D(intC1))
            End If

            ' Amounts above zero show the amount formatted with #,##0, or 辞退 when the member
            ' declined; zero or less shows nothing.
            If Me.m給付額I(intC1) > 0 Then
                If Me.m給付辞退B(intC1) Then
                    temp(FamilyCol.給付額C) = "辞退"
                Else
                    temp(FamilyCol.給付額C) = C日付.NumberFormat(CType(Me.m給付額I(intC1), Object), "#,##0")
                End If
            Else
                temp(FamilyCol.給付額C) = String.Empty
            End If

            ' The person number is padded to 10 digits: 12345 becomes "0000012345".
            temp(FamilyCol.個人番号C) = Me.m個人番号L(intC1).ToString.PadLeft(10, "0"c)
            temp(FamilyCol.消除事由C) = Me.m消除事由S(intC1)

            If blnShownThisPerson Then
                temp(FamilyCol.カナ氏名C) = Me.mカナ氏名S(intC1)
            End If

            Me.dgvFamilyInfo.Rows.Add(temp)

            ' Tag True marks the row as data, so CurrentCellChanged responds to it.
            Me.dgvFamilyInfo.Rows(intC1).Tag = True

        Next

        If Me.m世帯人数I > 0 Then
            ' Selects the first row, which after setPersonDataOrder is the representative when one
            ' was found.
            Me.dgvFamilyInfo.Rows(0).Selected = True
        End If

        ' Forces the grid to repaint after the rows were added.
        Me.dgvFamilyInfo.Refresh()

        If Me.m世帯人数I > 0 Then
            ' Shows the first member's details; this also sets mIndexActivePerson to 0.
            Me.showPersonData(0)
        End If

    End Sub

    ''' <summary>
    ''' 詳細データを表示する
    ''' </summary>
    Private Sub showPersonData(ByRef Index As Integer)

        ' Cleared first, so fields hidden for DV members stay empty instead of keeping the
        ' previous member's values.
        Me.clearPersonControl()

        ' Out-of-range indexes leave the panel cleared and mIndexActivePerson unchanged.
        If Index < 0 Or Index >= Me.m世帯人数I Then
            Exit Sub
        End If

        Dim blnShownThisPerson As Boolean = True

        ' Same DV display rule as the grid.
        If Me.mDVB(Index) Then
            blnShownThisPerson = Me.IsShowPersonDataDV
        End If

        If blnShownThisPerson Then
            Me.txtPersonNameKana.Text = Me.mカナ氏名S(Index)
            Me.txtPersonName.Text = Me.m漢字氏名S(Index)
        End If

        ' An unset birth date equals Nothing (the default Date) and is not shown.
        If blnShownThisPerson AndAlso
            Me.m生年月日D(Index) <> Nothing Then
            ' The birth date is shown in the Japanese era format gy年M月d日.
            Me.txtPersonBD.Text = C日付.和暦変換(Me.m生年月日D(Index), "gy年M月d日")
        End If

        ' Sex and age are shown for every member, whatever the DV rule.
        Me.lblPersonalSex.Text = Me.m性別S(Index)
        If Me.m年齢I(Index) >= 0 Then
            Me.lblPersonAge.Text = Me.m年齢I(Index).ToString
        End If
        ' Shown padded to 10 digits, as in the grid.
        Me.txtPersonNo.Text = Me.m個人番号L(Index).ToString.PadLeft(10, "0"c)
        Me.lblAttention1.Visible = Me.mDVB(Index)
        Me.lblAttention2.Visible = Me.m成年被後見人B(Index)

        ' Decline and refund labels follow the member's flags.
        Me.lblDecline.Visible = Me.m給付辞退B(Index)

        Me.lblRepayment.Visible = Me.m返金対象B(Index)

        ' The checkbox reflects the edited representative, not the loaded one; callers hold the
        ' state at Setting, so this assignment does not run the checkbox handler.
        Me.chkHouseholder.Checked = (Me.m個人番号L(Index) = Me.mE代表者個人番号L)
        ' Enabled only here, once a member is shown.
        Me.chkHouseholder.Enabled = True

        ' Relation code and name are shown for every member.
        Me.lblRelationCode.Text = Me.m続柄コードS(Index)
        Me.lblRelation.Text = Me.m続柄名S(Index)

        ' Address and phone fields are hidden for DV members when IsShowPersonDataDV disallows
        ' them.
        If blnShownThisPerson Then
            Me.lblZip.Text = Me.m現住所郵便番号S(Index)
            Me.txtAddressCode.Text = Me.m現住所住所コードS(Index)
            Me.lblAddress0.Text = Me.m現住所0S(Index)
            Me.lblAddress1.Text = Me.m現住所1S(Index)
            Me.lblTelNo.Text = Me.m電話番号S(Index)
        End If

        '加算対象
        If gSystemMode = SystemMode.TEMPORARY_BENEFIT Then
            ' Add items are shown only in temporary mode: none shows nothing, one is shown as the
            ' label, and more are bound to the combo.
            Dim intC2 As Integer = Me.m加算対象項目(Index).Count
            If intC2 = 1 Then
                'コンボとして表示するまでもない場合
                Me.lblAddItem.Text = DirectCast(Me.m加算対象項目(Index)(0), ComboItemAttribute).Display
            ElseIf intC2 > 1 Then
                'コンボとして表示する
                Me.cmbAddItem.DataSource = Me.m加算対象項目(Index)
                ' Display and Code are the ComboItemAttribute members used in
                ' barcodeSearch_GetData.
                Me.cmbAddItem.DisplayMember = "Display"
                Me.cmbAddItem.ValueMember = "Code"
                ' The combo always starts on the first item of the member's list.
                Me.cmbAddItem.SelectedIndex = 0
                Me.cmbAddItem.Visible = True
            End If
        End If

        '住民日
        If Me.m住民日S(Index).Length > 0 Then
            ' Registration and removal dates are converted only when present, using the same era
            ' format as the birth date.
            Me.lblRegistrantDate.Text = C日付.和暦変換(Me.m住民日S(Index), "gy年M月d日")
        End If
        If Me.m消除日S(Index).Length > 0 Then
            Me.lblDeleteDate.Text = C日付.和暦変換(Me.m消除日S(Index), "gy年M月d日")
        End If
        ' The removal code and reason are shown for every member.
        Me.lblDeleteCode.Text = Me.m消除事由コードS(Index)
        Me.lblDelete.Text = Me.m消除事由S(Index)

        If blnShownThisPerson Then
            ' The moved-to address follows the DV display rule.
            Me.lblMoveAddress0.Text = Me.m異動先住所0S(Index)
            Me.lblMoveAddress1.Text = Me.m異動先住所1S(Index)
        End If

        ' Set last, so the checkbox handler sees the new index only once the panel is filled.
        Me.mIndexActivePerson = Index

    End Sub

    ''' <summary>
    ''' 指定した給付情報を更新する
    ''' </summary>
    ''' <returns>更新に成功した場合真、失敗した場合偽</returns>
    Private Function updateData() As Boolean

        Dim success As Boolean

        Dim strSQL As String
        Dim strSET As String

        ' The update runs in one transaction: representative, history, then the three related
        ' tables.
        success = gobjDB.DbBeginTrans()

        If Not success Then
            Me.ShowErrorMessageDB("給付情報の更新準備中にエラーが発生しました。", gobjDB.エラー内容)
        End If

        If success Then
            '定額給付情報更新(代表者番号)
            strSQL = "UPDATE " & Me.TableAccept("定額給付情報")
            ' Sets the edited representative and nationality, while the WHERE below still uses the
            ' loaded nationality, because nationality is part of the key being changed.
            strSQL &= " SET [代表者番号]=" & Me.mE代表者個人番号L.ToString
            strSQL &= ",[国籍区分]=" & Me.mE代表者国籍区分I.ToString
            ' Totals are recalculated from the member amounts and decline flags only when
            ' IsUnlockPaySum allows it; otherwise the stored totals stay.
            If gobjDBRelate.IsUnlockPaySum(Me.m進捗状況I) Then
                strSQL &= ",[給付額計]=" & Me.GetValuePaySum(Me.m世帯人数I, Me.m給付額I,
                                                             Me.m給付辞退B).ToString
                strSQL &= ",[世帯人数]=" & Me.GetValueTargetCount(Me.m世帯人数I,
                                                                  Me.m給付額I).ToString
            End If
            ' The old key: mode, loaded nationality and household code.
            strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL &= " AND [国籍区分]=" & Me.m国籍区分I.ToString
            strSQL &= " AND [世帯コード]=" & Me.m世帯コードL.ToString
            strSQL &= ";"

            success = gobjDB.DbExecute(strSQL, 60)

            If Not success Then
                Me.ShowErrorMessageDB("給付情報の更新中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If

        ''更新履歴を残す
        If success Then
            ' History is recorded with the edited nationality, which is the key the row has after
            ' the UPDATE.
            success = gobjHistory.InsertHistoryProvision(gSystemMode, Me.mE代表者国籍区分I, Me.m世帯コードL, HistoryAction.UPDATE)
            If Not success Then
                Me.ShowErrorMessageDB("給付情報の更新中にエラーが発生しました。", gobjHistory.ErrorMessage)
            End If
        End If

        If success Then
            '振込情報、返金口座情報、メモ情報更新

            strSET = " SET [国籍区分]=" & Me.mE代表者国籍区分I.ToString
            ' The related tables move from the old nationality to the new one under the same
            ' household key.
            strSET &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSET &= " AND [国籍区分]=" & Me.m国籍区分I.ToString
            strSET &= " AND [世帯コード]=" & Me.m世帯コードL.ToString
            strSET &= ";"

            Dim intC1 As Integer
            ' One pass per table: transfer, refund account, memo. The first failure stops the loop
            ' and leads to the rollback.
            For intC1 = 0 To 2
                Select Case intC1
                    Case 0
                        '振込情報更新
                        success = gobjDB.DbExecute("UPDATE " & Me.TableAccept("振込情報") & strSET, 60)
                    Case 1
                        '返金口座情報更新
                        success = gobjDB.DbExecute("UPDATE " & Me.TableAccept("返金口座情報") & strSET, 60)
                    Case 2
                        'メモ情報更新
                        success = gobjDB.DbExecute("UPDATE " & Me.TableMemo("メモ情報") & strSET, 60)
                End Select

                If Not success Then
                    Me.ShowErrorMessageDB("給付情報の更新中にエラーが発生しました。", gobjDB.エラー内容)
                    Exit For
                End If
            Next
        End If

        ' トランザクション処理終了
        If success Then
            ' The commit happens only if every step succeeded; otherwise, or if the commit fails,
            ' the transaction is rolled back below.
            success = gobjDB.DbCommitTrans()
            If Not success Then
                Me.ShowErrorMessageDB("給付情報の更新処理中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If

        ' トランザクション失敗時ロールバック
        If Not success Then gobjDB.DbRollbackTrans()

        ' btnUpdate_Click refreshes the display only when this is True.
        Return success

    End Function

End Class
