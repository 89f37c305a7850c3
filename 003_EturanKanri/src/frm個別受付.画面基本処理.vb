' Runs the individual reception screen. Loading it applies fonts, shows or hides controls by
' system mode and user rights, keeps only one of the two progress tabs, clears the form and then
' attaches change handlers. doSearch checks the input for the chosen search kind and turns it into
' a barcode key. It then clears data and controls, loads the add-item master, the household data
' and the member data, shows the result and enables function keys. mFormState is shared by the
' event handlers: changes raised before it reaches Shown are ignored, and accepted edits move it
' to Edited. OnShown runs a one-time parameter search when a person number was handed in.
' AskSetProgress asks for confirmation before a new progress code would undo steps that were
' already completed.
Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

#Region "変数宣言"

    '/* --- メンバー変数 --- */

    '/* --- 画面部品：世帯情報 ---

    '/* --- 画面部品：世帯員情報 --- */

    '/* --- 画面部品：口座情報 ---


    '/* --- 画面部品 --- */

#End Region

#Region "フォームイベント"

    '/*　------------------------------------------------------------------------------------------
    ' *　フォームロード
    ' ------------------------------------------------------------------------------------------*/

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        ' The base class load runs before any of the form-specific settings below.
        MyBase.OnLoad(e)
        SetSaveImageDirectryPath()
        'フォント設定
        SetFontFamilyForPersonName()
        ' These calls run after SetFontFamilyForPersonName. Each name and address label, including
        ' the two move-destination address labels and the kanji name column of the family grid,
        ' gets the person-name font.
        SetFontForPersonNameText(lblPersonName)
        SetFontForPersonNameText(lblAddress0)
        SetFontForPersonNameText(lblAddress1)
        SetFontForPersonNameText(lblMoveAddress0)
        SetFontForPersonNameText(lblMoveAddress1)
        SetFontForPersonNameList(col漢字氏名)

        '/* --- システムモードによる表示制御 --- */
        Dim booIsChildMode As Boolean = (gSystemMode = SysMode.児童手当)
        ' The add-item caption, value label and combo are shown only in child allowance mode.
        ' clearControl, called further down, sets cmbAddItem.Visible to False again, so only the
        ' two labels keep this setting at that point.
        lblH_AddItem.Visible = booIsChildMode
        lblAddItem.Visible = booIsChildMode
        cmbAddItem.Visible = booIsChildMode

        '/* --- 進捗状況色設定 --- */
        '進捗状況設定色取得
        Me.COLOR_PROGRESS_PASSED = lblProgressPost.BackColor                    ' 通過済み進捗状況表示色
        ' The highlight colours come from the BackColor of two labels. Changing those labels'
        ' colours therefore changes how passed and active progress steps are drawn.
        Me.COLOR_PROGRESS_ACTIVE = lblProgressAccept.BackColor                  ' 現在の進捗状況表示色

        '進捗状況フォント
        Me.FONT_PROGRESS_PASSED = lblProgressPost.Font
        ' Bold fonts taken from these labels are later reset by clearProgressShow, which sets a
        ' label's Font back to Nothing so it inherits its parent's font.
        Me.FONT_PROGRESS_ACTIVE = lblProgressAccept.Font

        ' The normal action of function slot 5 starts disabled. doSearch sets it True and then
        ' False again, so it stays disabled there. Users with database update rights get a secret
        ' caption on this slot instead.
        Me.objFunction(5).EnabledNormal = False

        '/* --- データベース更新不可ファンクションキー表示制御 --- */
        If gobjユーザー.IsＤＢ更新可 Then
            'データベース更新ユーザー
            Me.objFunction(5).TextSecret = "申請情報" & ControlChars.NewLine & "修正"
        End If

        'リセット
        If Not Me.IsSearchOnly AndAlso String.IsNullOrEmpty(Me.objFunction(9).TextNormal) Then
            ' The reset caption goes on slot 9's secret view only for users who are not limited to
            ' searching, and only when slot 9 has no normal caption of its own.
            Me.objFunction(9).TextSecret = "リセット"
        End If

        ' Exactly one of the two progress tab pages is removed, so the form shows either the
        ' repayment tab or the supply tab. clearControl still clears both pages.
        If Me.IsFormRepayment Then
            '返金時
            Me.tabProgressInfo.TabPages.Remove(Me.tbpProgressShow)              '給付方法系タブページ（普通）を削除
        Else
            '給付時
            Me.tabProgressInfo.TabPages.Remove(Me.tbpProgressShowRepayment)     '給付方法系タブページ（返金）を削除
        End If

        Me.initializeShowOnlyControls()

        Me.cmbReason.Tag = Nothing

        '/* --- コントロールの初期化 --- */
        Me.clearControl()

        ' setBankInfoControls also runs at the end of every supply-method change, so the
        ' bank-related controls follow the selected radio button.
        Me.setBankInfoControls()

        Me.initializeMemo()

        Me.SetDeclineControl(True)                      ' 給付辞退関連
        Me.SetRepaymentControl(False)

        '/* --- コントロールのデータ初期化 -- */
        Me.InitializeControls()

        '/* --- コントロール変更イベントハンドラ追加 -- */
        AddHandler txtAcceptDate.TextChanged, AddressOf EditControl_Changed       ' 受付日
        ' These handlers are attached only after the controls have been cleared and filled above.
        ' EditControl_Changed also ignores every change raised while mFormState is below Shown.
        AddHandler chkDecline.CheckedChanged, AddressOf EditControl_Changed       ' 給付辞退
        AddHandler chkRepayment.CheckedChanged, AddressOf EditControl_Changed     ' 返金対象
        AddHandler rdoBankItem0.CheckedChanged, AddressOf EditControl_Changed     ' 金銭所有
        AddHandler rdoBankItem1.CheckedChanged, AddressOf EditControl_Changed     ' 代理人
        AddHandler rdoBankItem4.CheckedChanged, AddressOf EditControl_Changed     ' その他
        AddHandler txtBankNameNo.TextChanged, AddressOf EditControl_Changed       ' 金融機関コード
        AddHandler txtBranchNameNo.TextChanged, AddressOf EditControl_Changed     ' 支店コード
        AddHandler txtAccountNo.TextChanged, AddressOf EditControl_Changed        ' 口座番号
        AddHandler txtAccountName.TextChanged, AddressOf EditControl_Changed      ' 口座名義人カナ
        AddHandler txtBookNo0.TextChanged, AddressOf EditControl_Changed          ' 通帳記号番号(上段)
        AddHandler txtBookNo1.TextChanged, AddressOf EditControl_Changed          ' 通帳記号番号(下段)
        AddHandler cmbReason.SelectedIndexChanged, AddressOf EditControl_Changed  ' 組戻し理由
        AddHandler cmbAgain.SelectedIndexChanged, AddressOf EditControl_Changed    ' 再発送区分

    End Sub

    Protected Overrides Sub OnShown(e As System.EventArgs)
        MyBase.OnShown(e)
        ' A person number handed in before the form was shown triggers a single parameter search.
        ' Passing True as the second argument lets the search open a non-empty memo.
        If Me.mPersonNumber <> Long.MinValue Then
            '個人通番受渡あり = 該当者表示
            Me.doSearch(SearchKind.KeyParameter, True)
        End If
        ' The number is reset even if the search failed. A later parameter search then stops with
        ' the message that no person number was given.
        Me.mPersonNumber = Long.MinValue
    End Sub

#Region "コントロールイベント"

#Region "検索からの呼び出し検索コントロール"

    '/*　-----------------------------------------------------------------------------------------
    ' *　給付方法 CheckedChanged
    ' ------------------------------------------------------------------------------------------*/

    Private Sub rdoSupplyWay_CheckedChanged(sender As Object, e As System.EventArgs) Handles rdoSupplyWayBank.CheckedChanged, rdoSupplyWayCash.CheckedChanged, rdoSupplyWayPostOffice.CheckedChanged
        ' Nothing is checked before the form is Shown. After that, the radio that loses its check
        ' asks about discarding entered data, and the radio that gains it is remembered as the
        ' last supply method.
        If Me.mFormState >= FormState.Shown Then
            Dim rdo給付方法SK As RadioButton = DirectCast(sender, RadioButton)
            If rdo給付方法SK.Checked = False Then
                Dim bolEmpty As Boolean
                Dim objEnumerator As IEnumerator
                Dim objControl As Control
                Dim objPanel As Panel

                bolEmpty = True
                objPanel = Nothing

                ' Only the bank and post office radios have an input panel. Switching away from
                ' cash therefore never asks for confirmation.
                If rdo給付方法SK.Equals(Me.rdoSupplyWayBank) Then                       ' 入力項目の検出
                    objPanel = Me.pnlBank
                ElseIf rdo給付方法SK.Equals(Me.rdoSupplyWayPostOffice) Then
                    objPanel = Me.pnlPostOffice
                End If
                If objPanel IsNot Nothing Then
                    Try
                        objEnumerator = objPanel.Controls.GetEnumerator
                        While objEnumerator.MoveNext
                            objControl = DirectCast(objEnumerator.Current, Control)
                            With objControl.GetType
                                ' Types are compared exactly. Text boxes of any other subclass in
                                ' the panel are not inspected, and whitespace-only text counts as
                                ' empty.
                                If .Equals(GetType(TextBox)) Or _
                                        .Equals(GetType(TextBoxNumber)) Or _
                                        .Equals(GetType(TextBoxKana)) Then
                                    If DirectCast(objControl, TextBox).Text.Trim.Length > 0 Then
                                        bolEmpty = False
                                        Exit While
                                    End If
                                End If
                            End With
                        End While
                    Finally
                        ' The collection enumerator is disposed only when it implements
                        ' IDisposable.
                        If TypeOf objEnumerator Is IDisposable Then
                            DirectCast(objEnumerator, IDisposable).Dispose()
                        End If
                    End Try
                End If
                If Not bolEmpty Then
                    ' The default button is No. bolEmpty is reused as the proceed flag: Yes falls
                    ' through to mark the form Edited, and No restores the previous choice.
                    bolEmpty = (MessageBox.Show("給付方法を変更しますか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes)
                    If Not bolEmpty Then
                        ' The old radio is re-checked while mFormState is Setting. That re-check
                        ' raises CheckedChanged again on the radios before the state returns to
                        ' Shown. Exiting here leaves the form at Shown, not Edited, and skips
                        ' setBankInfoControls.
                        Me.mFormState = FormState.Setting
                        rdo給付方法SK.Checked = True
                        Me.mFormState = FormState.Shown
                        Exit Sub
                    End If
                End If
            Else
                ' doSearch reapplies this remembered radio after a barcode search that loads a
                ' record with no supply method checked.
                Me.mLastSupplyWay = rdo給付方法SK
            End If
        End If
        ' setBankInfoControls below also runs for changes raised before the form is Shown; only
        ' the Edited mark depends on the state.
        If Me.mFormState >= FormState.Shown Then
            Me.mFormState = FormState.Edited
        End If
        Me.setBankInfoControls()
    End Sub

    '/*　------------------------------------------------------------------------------------------
    ' *　変更されている印を付与するコントロールの変更イベント
    ' -------------------------------------------------------------------------------------------*/

    Private Sub EditControl_Changed(sender As Object, e As System.EventArgs)
        ' Changes raised while loading, clearing or filling the form are dropped here. They
        ' neither mark the form edited nor blank the resolved bank names.
        If Me.mFormState < FormState.Shown Then Exit Sub
        ' A new bank code invalidates both the bank name and the branch name. A new branch code
        ' blanks only the branch name, because the bank is unchanged.
        If sender.Equals(txtBankNameNo) Then
            Me.lblBankName.Text = String.Empty
            Me.lblBranchName.Text = String.Empty
        ElseIf sender.Equals(txtBranchNameNo) Then
            Me.lblBranchName.Text = String.Empty
        End If
        ' mIndexActivePerson is Integer.MinValue when no family member is selected, as set by
        ' clearData. In that case the per-person flags are not stored.
        If Me.mIndexActivePerson <> Integer.MinValue Then
            If sender.Equals(chkDecline) Then                   ' 給付辞退 -> 家族一覧 金額
                Me.mE給付辞退B(Me.mIndexActivePerson) = chkDecline.Checked
                ' Column 6 of the family grid holds the amount. It is recalculated from the
                ' decline flag just stored, so declining shows the member's changed amount right
                ' away.
                Me.dgvFamilyInfo.Rows(Me.mIndexActivePerson).Cells(6).Value = Me.showFamilyInfoGetAmountMoney(Me.mIndexActivePerson)
            ElseIf sender.Equals(chkRepayment) Then             ' 返金対象
                Me.mE返金対象B(Me.mIndexActivePerson) = chkRepayment.Checked
            End If
        End If
        Me.mFormState = FormState.Edited
    End Sub


    ''' <summary>
    ''' 検索関連コントロール上のキーダウン [Enter時には検索を実施]
    ''' </summary>
    Private Sub SearchControl_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyDown, txtPersonNameKana.KeyDown, txtPersonBD.KeyDown
        ' KeyData must equal Enter exactly, so Enter with Shift, Ctrl or Alt is ignored.
        Select Case e.KeyData
            Case Keys.Enter
                ' Enter in the barcode box searches directly by barcode. Enter in the kana-name or
                ' birth-date box goes through the search button's click instead.
                If sender.Equals(Me.txtBarcode) Then
                    If Me.doSearch(SearchKind.KeyBarCode, True) Then Exit Sub
                Else
                    If Me.btnSearch.CanFocus Then Me.btnSearch.Focus()
                    Me.btnSearch.PerformClick()
                End If
        End Select
    End Sub

#End Region

#End Region

#End Region

#Region "プロパティ"

    '/*　------------------------------------------------------------------------------------------
    ' *　ユーザーが検索のみに権限が制限されている（情報参照制限有）
    ' -------------------------------------------------------------------------------------------*/

    Protected ReadOnly Property IsSearchOnly As Boolean
        Get
            ' The restriction is read from the global user object on each access and is not cached
            ' by the form.
            Return gobjユーザー.Is情報参照制限あり
        End Get
    End Property

#End Region

#Region "画面基本処理"

#Region "フォーム終了時の処理"

    '/*　------------------------------------------------------------------------------------------
    ' *　設定されている項目について、これからセットする進捗状況コードに当てはまる範疇を超えていないか確認する
    ' *
    ' *　>> Param
    ' *　   intProgress   : 設定される予定の進捗状況
    ' *　   bolResult     : 振込み結果（支給完了を登録する場合 True）
    ' *　>> Return        : 処理を実行する場合 True
    ' -------------------------------------------------------------------------------------------*/

    Protected Function AskSetProgress(ByRef intProgress As ProgressCode, ByRef bolResult As Boolean) As Boolean
        Dim bolAnswer As Boolean
        Dim eumIcon As MessageBoxIcon
        Dim strMessage As String
        Dim strButton As String

        ' The answer stays True, meaning go ahead without asking, unless one of the cases below
        ' builds a message.
        bolAnswer = True

        eumIcon = MessageBoxIcon.Question
        strMessage = Nothing

        ' Line feeds are removed from the accept button caption so it reads as one phrase inside
        ' the message text.
        strButton = btnAccept.Text.Replace(ControlChars.Lf, String.Empty)
        ' Setting the payment code has three cases. A completion warning appears when bolResult is
        ' True. An undo warning appears when the record is already paid and its transfer result is
        ' True. A plain question appears when the record is not yet at the payment stage. Current
        ' payment with a False result gives no message.
        If intProgress = ProgressCode.振込P Then
            '/* --- 支給完了の登録をしようとしている場合 --- */
            If bolResult Then
                eumIcon = MessageBoxIcon.Exclamation
                strMessage = "支給完了を登録します。"
                strMessage &= ControlChars.NewLine & "完了を登録すると、状態の変更や修正を行うことはできません。"
            ElseIf Me.m進捗状況I = ProgressCode.振込P And Me.m振込み結果B Then
                eumIcon = MessageBoxIcon.Exclamation
                strMessage = "この申請は既に支給完了となっています。"
                strMessage &= ControlChars.NewLine & strButton & "の登録を行うと、再度「口座情報登録」画面での登録からやり直す必要があります。"
            ElseIf Me.m進捗状況I <> ProgressCode.振込P Then
                strMessage = strButton & "の登録を行うと、再度「口座情報登録」画面での登録からやり直す必要があります。"
            End If
        ElseIf Me.m進捗状況I >= ProgressCode.口座要内容確認 And Me.m進捗状況I <= ProgressCode.口座要再発送 Then
            '/* --- 口座登録の処理を解除しようとしている場合 --- */
            If intProgress <= ProgressCode.審査結果未 Then
                strMessage = "この申請は既に口座登録済みとなっています。"
                strMessage &= ControlChars.NewLine & strButton & "の登録を行うと、再度「口座情報登録」画面で登録を行う必要があります。"
            End If
        ElseIf Me.m進捗状況I = ProgressCode.審査P Then
            '/* --- 審査操作を解除しようとしている場合 --- */
            If intProgress <= ProgressCode.口座未再発送 Then
                strMessage = "この申請は既に審査済みとなっています。"
                strMessage &= ControlChars.NewLine & strButton & "の登録を行うと、未審査の状態に戻ります。"
            End If
        ElseIf Me.m進捗状況I = ProgressCode.受付P Then
            '/* --- 受付の登録を削除しようとしている場合 --- */
            If intProgress < ProgressCode.審査未受付済 Then
                strMessage = "この申請は既に受付済みとなっています。"
                strMessage &= ControlChars.NewLine & strButton & "の登録を行うと、受付前の状態に戻ります。"
            End If
        End If

        ' The question is appended only when a case built a message. The dialog defaults to No, so
        ' pressing Enter cancels. ByRef arguments are read here but never changed.
        If Not strMessage Is Nothing Then
            strMessage &= ControlChars.NewLine & ControlChars.NewLine & "処理を実行しますか？"
            bolAnswer = (MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.YesNo, eumIcon, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes)
        End If

        Return bolAnswer
    End Function

#End Region

#Region "検索画面の初期化"

    '/*　------------------------------------------------------------------------------------------
    ' *　口座関連コントロール
    ' ------------------------------------------------------------------------------------------*/

    Private ReadOnly Property bankInfoTableName As String
        Get
            ' The bank information table name follows the form mode: the repayment account table
            ' for repayment forms, the transfer table otherwise.
            If Me.IsFormRepayment Then
                Return "返金口座情報"
            Else
                Return "振込情報"
            End If
        End Get
    End Property

    '/*　------------------------------------------------------------------------------------------
    ' *　コントロールのクリア -> 検索後にも使用
    ' -------------------------------------------------------------------------------------------*/

    Private Sub clearControl()

        '/* --- 検索前の画面状態 --- */
        Me.mFormState = FormState.SearchWait

        '/* --- 画面初期化 受付情報 --- */
        Me.ClearControlOnContainer(Me.pnlHeader)
        Me.txtAcceptDate.Enabled = False
        Me.btnAcceptDate.Enabled = False
        ' Reception place and terminal are filled only when the ini information has been loaded.
        ' Otherwise the cleared labels stay as they are.
        If gobjIni情報 IsNot Nothing Then
            Me.lblAcceptPlace.Text = g受付場所名
            Me.lblAcceptTerminal.Text = gobjIni情報.端末名称
        End If
        Me.lblDeputy.Visible = False

        '/* --- 画面初期化 個人表示 -- */
        Me.ClearControlOnContainer(Me.pnlPersonInfo)
        Me.chkDecline.Enabled = False
        Me.chkRepayment.Enabled = False
        Me.cmbAddItem.Visible = False
        Me.ClearControlOnContainer(Me.pnlRegistrantInfo)

        '/* --- 画面初期化 家族一覧 -- */
        Call ClearListTable(Me.dgvFamilyInfo, 6)
        For i As Integer = 0 To Me.dgvFamilyInfo.RowCount - 1
            Me.dgvFamilyInfo.Rows(i).Tag = False
        Next

        Me.setFamilyInfoWide(False)

        '/* --- 画面初期化 口座情報 -- */
        Me.ClearControlOnContainer(Me.pnlBankInfo)
        Me.ClearControlOnContainer(Me.pnlBank)
        Me.ClearControlOnContainer(Me.pnlPostOffice)

        ' Both progress tab pages are cleared, even though OnLoad has removed one of them from the
        ' tab control.
        Me.clearProgressShow(Me.tbpProgressShow)
        Me.clearProgressShow(Me.tbpProgressShowRepayment)

        '/* --- 画面初期化 組戻し登録タブ・再発送理由 等 --- */
        Me.ClearControlOnContainer(Me.tbpProgressDate)
        Me.cmbReason.SelectedIndex = -1
        Me.cmbReason.Enabled = False
        Me.cmbAgain.SelectedIndex = -1
        Me.cmbAgain.Enabled = False

        Me.ClearControlOnContainer(Me.pnlFamilyStateInfo)
        Me.chkNotReach.Enabled = False

        '/* --- ファンクションキー初期化 --- */
        Me.objFunction(0).EnabledNormal = False
        Me.objFunction(4).EnabledNormal = False
        Me.objFunction(5).EnabledNormal = False
        Me.objFunction(6).EnabledNormal = False
        Me.objFunction(7).EnabledNormal = False
        Me.objFunction(8).EnabledNormal = False
        Me.objFunction(9).EnabledNormal = False

        Me.objFunction(5).EnabledSecret = False
        Me.objFunction(6).EnabledSecret = False
        Me.objFunction(7).EnabledSecret = False
        Me.objFunction(8).EnabledSecret = False
        Me.objFunction(9).EnabledSecret = False

        For i As Integer = 0 To Me.objFunction.Length - 1
            Me.objFunction(i).IsSecretView = False
        Next

        '/* --- 画面下部以下コントロール操作ボタン -- */
        Me.btnAccept.Enabled = False

    End Sub

    ''' <summary>
    ''' データの初期化
    ''' </summary>
    Private Sub clearData()
        ' Every loaded value is reset to a "not loaded" marker. Numeric keys become MinValue, text
        ' becomes String.Empty, dates and codes become Nothing, and the two result flags become
        ' True. AskSetProgress reads m進捗状況I and m振込み結果B in this reset state.
        Me.mIndexActivePerson = Integer.MinValue                                      ' 現在選択中の個人インデックスを初期化
        Me.mServerNow = Nothing                                                      ' サーバー時刻

        ' 世帯台帳
        Me.mバーコードS = String.Empty                                                  ' [バーコード]
        ' 世帯員台帳
        Me.m国籍区分I = Integer.MinValue                                                 ' [国籍区分]
        Me.m世帯コードL = Long.MinValue                                                  ' [世帯コード]
        Me.m支給番号L = Long.MinValue                                                   ' [支給番号]
        Me.m代表者個人番号L = Long.MinValue                                             ' [代表者個人番号]
        Me.m世帯人数I = 0                                                           ' [世帯人数]
        Me.m国籍区分S = String.Empty                                                   ' [国籍区分]
        Me.m受付場所S = String.Empty                                                   ' [受付場所]
        Me.m受付端末S = String.Empty                                                   ' [受付端末]
        Me.m進捗状況I = ProgressCode.None                                                ' [進捗状況]
        Me.m発送日D = Nothing                                                           ' [発送日]
        Me.m返戻日D = Nothing                                                           ' [返戻日]
        Me.m返戻理由C = Nothing                                                         ' [返戻理由]
        Me.m再発送日D = Nothing                                                         ' [再発送日]
        Me.m受付日D = Nothing                                                           ' [受付日]
        Me.m口座情報登録日D = Nothing                                                   ' [口座情報登録日]
        Me.m審査日D = Nothing                                                           ' [審査日]
        Me.m審査結果B = True                                                     ' [審査結果]
        Me.m不備理由C = Nothing                                                        ' [不備理由]
        Me.m支給通知書発送日D = Nothing                                                 ' [支給通知書発送日]
        Me.m振込み予定日D = Nothing                                                     ' [振込み予定日]
        Me.m振込み日D = Nothing                                                         ' [振込み日]
        Me.m振込み結果B = True                                                     ' [振込み結果]
        Me.m振込み障害理由C = Nothing                                                        ' [振込み障害理由]
        Me.m辞退日D = Nothing                                                           ' [辞退日]
        Me.m返金日D = Nothing                                                           ' [返金日]
        Me.m返金理由C = Nothing                                                         ' [返金理由]
        Me.m給付方法C = Nothing                                                         ' [給付方法]
        Me.m申請勧奨不達B = Nothing                                                     ' [申請勧奨不達]
        Me.m審査日時D = Nothing                                                         ' [審査日時]
        Me.m勧奨通知送付日D = Nothing                                                   ' [勧奨通知送付日]
        Me.m不備通知送付日D = Nothing                                                   ' [不備通知送付日]
        Me.m申請書転送日D = Nothing                                                     ' [申請書転送日]
        Me.m勧奨通知転送日D = Nothing                                                   ' [勧奨通知転送日]
        Me.m返金依頼書発送日D = Nothing                                                 ' 返金依頼書発送日
        Me.m返金受領書発送日D = Nothing                                                 ' 返金受領書発送日
        Me.m組戻し通知発送日D = Nothing                                                 ' [組戻し通知発送日]
        Me.m再送付番号I = Integer.MinValue                                                 ' [再送付番号]
        Me.m返金対象登録日D = Nothing                                                   ' 返金対象登録日
        Me.m返金口座登録日D = Nothing                                                   ' [返金口座登録日]
        Me.m返金データ作成日D = Nothing                                                 ' [返金データ作成日]
        Me.m組戻し理由C = Nothing                                                       ' [組戻し理由]
        Me.m支給方法区分C = Nothing
        ' 口座情報台帳
        Me.m金融機関区分C = Nothing                                                     ' [金融機関区分]
        Me.m金融機関コードI = Integer.MinValue                                               ' [金融機関コード]
        Me.m金融機関名S = String.Empty                                                  ' [金融機関名]
        Me.m支店コードI = Integer.MinValue                                               ' [支店コード]
        Me.m支店名S = String.Empty                                                     ' [支店名]
        Me.m口座種別C = Nothing                                                         ' [口座種別]
        Me.m口座番号I = Integer.MinValue                                                ' [口座番号]
        Me.m口座名義人カナS = String.Empty                                              ' [口座名義人カナ]
        ' 家族情報履歴台帳
        Me.mメモS = String.Empty                                                       ' [メモ]
        ' The member-level fields from here down are set to Nothing as whole values. doSearch
        ' reads m申請書画像パスS(0) only after a successful load.
        Me.m個人番号L = Nothing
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

        Me.m申請書ファイル名S = Nothing

        Me.m申請書画像パスS = Nothing

        Me.m返金対象B = Nothing
        Me.mE給付辞退B = Nothing
        Me.mE返金対象B = Nothing

        Me.m代理人氏名S = Nothing

        ' Each add-item list is emptied and released before the array itself is dropped. A Nothing
        ' array or Nothing entry is skipped.
        If Me.m加算対象項目 IsNot Nothing Then
            For i As Integer = 0 To Me.m加算対象項目.Length - 1
                If Me.m加算対象項目(i) IsNot Nothing Then
                    Me.m加算対象項目(i).Clear()
                    Me.m加算対象項目(i) = Nothing
                End If
            Next
            Me.m加算対象項目 = Nothing
        End If

    End Sub

    '/*　------------------------------------------------------------------------------------------
    ' *　進捗状況色付けの初期状態化プロシージャ
    ' ------------------------------------------------------------------------------------------*/

    Private Sub clearProgressShow(ByRef objTabPage As TabPage)
        Dim objControl As Control

        ' Only direct children of the page are visited. Only controls whose exact type is Label,
        ' and whose name does not contain "lblA_", lose their highlight colour and bold font.
        For Each objControl In objTabPage.Controls
            If objControl.GetType Is GetType(Label) AndAlso objControl.Name.IndexOf("lblA_") < 0 Then
                objControl.BackColor = Color.Transparent
                If objControl.Font.Bold Then objControl.Font = Nothing
            End If
        Next

    End Sub

#End Region

#Region "検索処理"

    ''' <summary>
    ''' This overload is the non-user search and never opens the memo automatically.
    ''' </summary>
    Private Function doSearch(ByRef intKind As SearchKind) As Boolean
        Return Me.doSearch(intKind, False)
    End Function

    Private Function doSearch(ByRef intKind As SearchKind, ByRef bolUserSearch As Boolean) As Boolean

        ' Every search except a barcode search forgets the remembered supply method. A barcode
        ' search keeps it so it can be restored further down.
        If Not intKind = SearchKind.KeyBarCode Then
            mLastSupplyWay = Nothing
        End If

        Dim strBarcode As String = Nothing                                 ' 検索キー受渡
        Dim bolResult As Boolean                                            ' 検索処理継続判断条件

        Dim strTargetBD As String = Nothing
        Dim strNameKana As String = Nothing

        ' Name search is refused while a barcode is entered. It needs a kana name or a birth date.
        ' The date is converted by GetSqlDateTextValue, and an empty result means the input was
        ' not a usable date.
        Select Case intKind
            Case SearchKind.KeyPersonName           ' 氏名検索
                If CType(Me.txtBarcode, TextBox).Text.Trim.Length > 0 Then
                    ShowErrorMessageInput("バーコードを入力した状態での検索は実行できません。")
                    Me.txtBarcode.Select()
                    Return False
                End If
                strTargetBD = CType(Me.txtPersonBD, TextBox).Text.Trim              ' 生年月日
                strNameKana = CType(Me.txtPersonNameKana, TextBox).Text.Replace(ControlChars.Tab, String.Empty).Trim       ' 氏名カナ
                If String.IsNullOrEmpty(strNameKana) And String.IsNullOrEmpty(strTargetBD) Then
                    ShowErrorMessageInput("氏名または生年月日を入力してください。")
                    Me.txtPersonNameKana.Select()
                    Return False
                Else
                    If Not String.IsNullOrEmpty(strTargetBD) Then
                        strTargetBD = GetSqlDateTextValue(strTargetBD)
                        If String.IsNullOrEmpty(strTargetBD) Then
                            ShowErrorMessageInput("生年月日に日付として使用できない値が入力されています。")
                            Me.txtPersonBD.Select()
                            Return False
                        End If
                    End If
                    If Not String.IsNullOrEmpty(strNameKana) Then
                        ' Hiragana and full-width kana are both converted to half-width katakana,
                        ' for example "あいう" or "アイウ" becomes "ｱｲｳ".
                        strNameKana = StrConv(strNameKana, VbStrConv.Narrow Or VbStrConv.Katakana, 0)
                    End If
                End If
            Case SearchKind.KeyParameter            ' 外部パラメータからの呼び出し
                If Me.mPersonNumber = Long.MinValue Then
                    ShowErrorMessageInput("個人番号が指定されていません。")
                    Return False
                End If
            ' Any kind other than name or parameter uses the trimmed barcode text itself as the
            ' key, with no lookup.
            Case Else                               ' バーコード検索
                strBarcode = CType(Me.txtBarcode, TextBox).Text.Trim
                If strBarcode.Length < 1 Then
                    ShowErrorMessageInput("バーコードを入力してください。")
                    Me.txtBarcode.Select()
                    Return False
                End If
        End Select

        '/* --- 検索中表示 --- */
        Me.setWait(True)         ' 処理中画面ディスプレイ

        '/* --- 検索種別ごとの処理 --- */
        Select Case intKind

            '/* --- 氏名検索の場合 --- */
            Case SearchKind.KeyPersonName       ' 氏名検索
                strBarcode = Me.doSearch_SearchPersonName(strNameKana, strTargetBD)

                '/* --- パラメータからの呼び出し検索の場合 --- */
            Case SearchKind.KeyParameter        ' パラメータキー検索
                strBarcode = Me.doSearch_SearchParameter(mPersonNumber)              ' 外部から渡された検索キーをそのまま使用、「個人通番」
        End Select
        ' A lookup counts as successful only if it returned a non-Nothing key. An empty barcode
        ' string would still pass here, but the barcode branch has already rejected it.
        bolResult = (strBarcode IsNot Nothing)                                       ' 検索キー取得の成否

        ' Data and controls are cleared only once a key was found. A failed name or parameter
        ' lookup leaves the previous record on screen.
        If bolResult Then
            Call Me.clearData()
        End If

        '/* --- 検索処理開始 -- */
        If bolResult Then
            Call Me.clearControl()
            Me.Refresh()
        End If

        '/* --- マスター類 --- */
        '加算対象項目マスター
        If bolResult Then
            ' The add-item master is loaded once and then kept for the life of the form. If
            ' loading returns Nothing, the search stops.
            If Me.mMasterAddItem Is Nothing Then
                mMasterAddItem = Me.GetAddItemCodeMaster                ' 加算対象項目コードマスター取得
                bolResult = (Me.mMasterAddItem IsNot Nothing)
            End If
        End If

        '/* --- DBからのデータ取得・編纂処理 --- */

        If bolResult Then
            bolResult = doSearch_GetDataFamily(strBarcode)           ' 家族情報履歴データを参照退避（DB取得）
        End If

        If bolResult Then
            ' The household code and representative number were reset to Long.MinValue by
            ' clearData. They hold whatever doSearch_GetDataFamily stored.
            bolResult = Me.doSearch_GetDataPersons(Me.m世帯コードL, Me.m代表者個人番号L)  ' 世帯員データ取得
        End If

        ' If loading fails after the controls were cleared, only the data is reset again, and the
        ' form stays blank.
        If Not bolResult Then
            Me.clearData()
        End If

        '/* --- 画面処理 --- */

        If bolResult Then
            Me.doSearch_ShowData()          ' 取得データの画面表示
        End If

        If bolResult Then
            Me.objFunction(4).EnabledNormal = True
            ' Slot 5's normal action ends disabled. Its secret action and slot 9's secret action
            ' are enabled only where a secret view exists.
            Me.objFunction(5).EnabledNormal = True
            Me.objFunction(5).EnabledNormal = False
            Me.objFunction(6).EnabledNormal = True
            Me.objFunction(7).EnabledNormal = True

            If Me.objFunction(5).HasSecretView Then
                Me.objFunction(5).EnabledSecret = True
            End If
            If Me.objFunction(9).HasSecretView Then
                Me.objFunction(9).EnabledSecret = True
            End If
        End If

        If bolResult Then
            Me.DoSearch_SetControl()        ' 画面ボタンの有効化
        End If

        ' 世帯
        If bolResult Then
            ' When the record has a saved supply method, the checked radio becomes the remembered
            ' one. If none is checked, the radio remembered from before a barcode search is
            ' re-checked. Without a saved method, the memory is cleared.
            If mSupplyWaySaved Then
                If Me.rdoSupplyWayBank.Checked Then
                    mLastSupplyWay = Me.rdoSupplyWayBank
                ElseIf Me.rdoSupplyWayPostOffice.Checked Then
                    mLastSupplyWay = Me.rdoSupplyWayPostOffice
                ElseIf Me.rdoSupplyWayCash.Checked Then
                    mLastSupplyWay = Me.rdoSupplyWayCash
                ElseIf mLastSupplyWay IsNot Nothing Then
                    mLastSupplyWay.Checked = True
                End If
            Else
                mLastSupplyWay = Nothing
            End If
        End If

        If bolResult And mUseableMemo Then
            Me.objFunction(0).EnabledNormal = True
        End If

        If bolResult Then
            ' The image key is enabled when the first application image path is non-blank.
            ' Otherwise it is enabled when a save-image directory is configured.
            If Me.m申請書画像パスS(0) IsNot Nothing AndAlso Not String.IsNullOrEmpty(Me.m申請書画像パスS(0).Trim) Then
                Me.objFunction(8).EnabledNormal = True
            End If
            If Not Me.objFunction(8).EnabledNormal AndAlso SAVE_IMAGE_DIRECTRY_PATH IsNot Nothing AndAlso SAVE_IMAGE_DIRECTRY_PATH.Trim <> String.Empty Then
                Me.objFunction(8).EnabledNormal = True
            End If
        End If

        Me.setWait(False)           ' 処理中表示解除

        '/* --- 検索がユーザーによって行われた場合 -- */
        If bolResult And mUseableMemo And bolUserSearch Then
            ' The memo opens by itself only for user-started searches with memos enabled and a
            ' non-empty memo.
            If mメモS.Length > 0 Then Me.btnF01.PerformClick()
        End If

        ' Focus moves to the kana-name box after a failed non-barcode search, and to the barcode
        ' box in every other case.
        If Not bolResult And Not intKind = SearchKind.KeyBarCode Then
            Me.txtPersonNameKana.Select()
        Else
            Me.txtBarcode.Select()
        End If
        ' The state becomes Shown even after a failed search, so the change handlers react to
        ' input again.
        Me.mFormState = FormState.Shown
        Return bolResult
    End Function

#End Region

#End Region

End Class
