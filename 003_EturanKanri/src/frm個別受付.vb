''' <summary>
''' 個別受付：画面の状態・検索結果の表示・入力値の取得・更新処理。
''' 受付・返戻・審査・口座情報入力などの画面は、このクラスを継承して InitializeControls・
''' DoSearch_SetControl・ActionAccept を置き換える。
''' </summary>
Partial Public Class frm個別受付

#Region "列挙型・更新データ"

    ''' <summary>画面の状態。大小で比較するため並び順を変えないこと。</summary>
    Protected Enum FormState As Integer
        ''' <summary>
        ''' Values count up from 0 in the order below, and code compares them by size, so a new
        ''' state must go in its proper place. In the code shown, doSearch_ShowData sets Setting
        ''' while it fills the controls, and UpdateDB sets Shown just before it searches again.
        ''' </summary>
        UnInitialized = 0       '未初期化
        SearchWait              '検索待機
        Setting                 '設定中
        Shown                   '表示中
        Edited                  '編集済
    End Enum

    ''' <summary>検索の種類</summary>
    Protected Enum SearchKind As Integer
        ''' <summary>
        ''' UpdateDB uses KeyBarCode to reload the household after saving: it first puts the stored
        ''' barcode back into txtBarcode.
        ''' </summary>
        KeyBarCode              'バーコード
        KeyPersonName           '氏名カナ・生年月日
        KeyParameter            '呼出し元から渡された個人番号
    End Enum

    ''' <summary>理由コンボに表示する理由の種類</summary>
    Protected Enum NGCodeKind As Integer
        返戻理由I = 1
        不備理由I = 2
    End Enum

    ''' <summary>UpdateDB に渡す更新内容。Nothing(Char は ChrW(0))の項目は更新しない。</summary>
    Protected Class UpdateAcceptData
        ''' <summary>
        ''' UpdateDB tests each field against its empty value: Nothing for Date and String, ChrW(0)
        ''' for Char. It adds a SET clause only for fields that have a value. For example, if only
        ''' 審査結果S is filled and the progress is 審査P, the UPDATE writes [審査結果], [審査日] and [審査日時] next
        ''' to [状態フラグ], and every other column keeps its stored value.
        ''' </summary>
        Public 受付日D As Date = Nothing
        Public 審査結果S As String = Nothing
        Public 不備理由C As Char = ChrW(0)
        Public 返戻理由C As Char = ChrW(0)
        Public 振込結果S As String = Nothing
        Public 組戻理由S As String = Nothing
        ''' <summary>GetValueBankInfo の結果(BankInfoCol の並び)</summary>
        Public 口座情報S() As String = Nothing
    End Class

    ''' <summary>GetValueBankInfo が返す配列の並び</summary>
    Private Enum BankInfoCol As Integer
        支給方法区分
        金融機関区分
        金融機関コード
        支店コード
        口座種類コード
        口座番号
        口座名義人カナ
        ''' <summary>
        ''' Count is the array length, not a column. GetValueBankInfo allocates Count entries, so
        ''' the seven members above become indexes 0 to 6. A new column added before Count enlarges
        ''' the array automatically, and UpdateDB reads the entries by these names.
        ''' </summary>
        Count
    End Enum

    ''' <summary>家族一覧の列</summary>
    Private Enum FamilyCol As Integer
        状況C
        漢字氏名C
        続柄C
        性別C
        年齢C
        生年月日C
        給付額C
        個人番号C
        消除事由C
        カナ氏名C
    End Enum

    ''' <summary>
    ''' These are the stored 支給方法区分 values. doSearch_ShowData compares the trimmed m支給方法区分C with
    ''' them to choose a radio button, and GetValueBankInfo writes them back. For ゆうちょ, the bank
    ''' code is not typed in: POST_OFFICE_BANK_CODE is written as the text "9900".
    ''' </summary>
    Private Const SUPPLY_WAY_BANK As String = "1"           '支給方法区分：銀行振込
    Private Const SUPPLY_WAY_POST_OFFICE As String = "2"    '支給方法区分：ゆうちょ
    Private Const SUPPLY_WAY_CASH As String = "3"           '支給方法区分：現金
    Private Const POST_OFFICE_BANK_CODE As Integer = 9900   'ゆうちょ銀行の金融機関コード

    ''' <summary>
    ''' Every date this screen shows goes through C日付.和暦変換 with this one format, so changing it
    ''' changes all displayed dates at once.
    ''' </summary>
    Private Const DATE_FORMAT As String = "gy年M月d日"

    ''' <summary>
    ''' Rectangle.Empty means the narrow layout has not been captured yet. setFamilyInfoWide records
    ''' pnlFamilyInfo.Bounds on its first call, before any widening, so the original size can always
    ''' be restored.
    ''' </summary>
    Private mFamilyInfoNarrowBounds As Rectangle = Rectangle.Empty

#End Region

#Region "Dispose"

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose runs in Finally, so the base form is disposed even if disposing the
        ' component list throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "画面ごとに置き換える処理"

    ''' <summary>画面ごとのタイトル・ボタン・入力欄の初期設定(受付)</summary>
    Protected Overridable Sub InitializeControls()
        ' Derived screens override this method and set their own title suffix and button caption.
        ' This version appends to whatever Text the designer set.
        Me.Text &= "　受付"
        Me.btnAccept.Text = "受付"
    End Sub

    ''' <summary>検索後のボタン等の使用可否(受付)</summary>
    Protected Overridable Sub DoSearch_SetControl()
        ' 受付日は発送済み・返戻・再発送済み・受付済みの間だけ入力する。未登録ならサーバー日付を入れておく
        Select Case Me.m進捗状況I
            ' The date stays editable only while the household is sent, returned, re-sent or
            ' accepted. In every other state the text moves into the read-only label.
            Case ProgressCode.発送P, ProgressCode.返戻P, ProgressCode.再発送P, ProgressCode.受付P
                Me.txtAcceptDate.Visible = True
                Me.lblAcceptDate.Visible = False
                ' If no 受付日 is stored yet, the server date is filled in, so accepting on the same
                ' day needs no typing.
                If Me.m受付日D = Nothing Then
                    Me.txtAcceptDate.Text = C日付.和暦変換(Me.mServerNow, DATE_FORMAT)
                End If
                Me.txtAcceptDate.Enabled = Not Me.IsSearchOnly
                Me.btnAcceptDate.Enabled = Not Me.IsSearchOnly
            Case Else
                ' The label takes whatever txtAcceptDate holds at this moment, so it shows the
                ' stored date only if that text was filled first.
                Me.lblAcceptDate.Text = Me.txtAcceptDate.Text
                Me.lblAcceptDate.Visible = True
                Me.txtAcceptDate.Visible = False
        End Select

        ' The test uses the numeric values of ProgressCode: any code whose value lies between 発送P
        ' and 受付P inclusive enables the accept button.
        Dim blnEnable As Boolean = (Me.m進捗状況I >= ProgressCode.発送P And Me.m進捗状況I <= ProgressCode.受付P)
        Me.btnAccept.Enabled = blnEnable And Not Me.IsSearchOnly
        Me.objFunction(7).EnabledNormal = Not Me.IsSearchOnly
    End Sub

#End Region

#Region "コントロールの初期化"

    ''' <summary>
    ''' 入力欄に重ねる表示専用ラベルを作る。検索のみの利用者は入力欄の代わりにこのラベルで内容を見る。
    ''' </summary>
    Private Sub initializeShowOnlyControls()
        ' Each input gets an overlaid label. For search-only users, the label replaces the input
        ' from the start. setShowOnlyText later copies the current values into these labels.
        Me.addShowOnlyLabel(Me.txtAcceptDate, Me.lblAcceptDate)
        Me.addShowOnlyLabel(Me.chkDecline, Me.lblDecline)
        Me.addShowOnlyLabel(Me.chkRepayment, Me.lblRepayment)
        Me.addShowOnlyLabel(Me.chkNotReach, Me.lblNotReach)
        Me.addShowOnlyLabel(Me.rdoBankItem0, Me.lblBankItem0)
        Me.addShowOnlyLabel(Me.rdoBankItem1, Me.lblBankItem1)
        Me.addShowOnlyLabel(Me.rdoBankItem4, Me.lblBankItem4)
        Me.addShowOnlyLabel(Me.txtBankNameNo, Me.lblBankNameNo)
        Me.addShowOnlyLabel(Me.txtBranchNameNo, Me.lblBranchNameNo)
        Me.addShowOnlyLabel(Me.txtAccountNo, Me.lblAccountNo)
        Me.addShowOnlyLabel(Me.txtAccountName, Me.lblAccountName)
        Me.addShowOnlyLabel(Me.txtBookNo0, Me.lblBookNo0)
        Me.addShowOnlyLabel(Me.txtBookNo1, Me.lblBookNo1)
        Me.addShowOnlyLabel(Me.txtBookAccountName, Me.lblBookAccountName)

        ' 受付日のカレンダーボタンは受付日の入力欄に書き込む
        Me.btnAcceptDate.SetLink(Me.txtAcceptDate)

        ' 給付・返金のどちらかの進捗ページを外した後、残った先頭ページを選び直して表示させる
        If Me.tabProgressInfo.TabCount > 1 Then
            ' Setting 1 and then 0 makes sure SelectedIndex really changes, even when it is
            ' already 0. Assigning 0 alone would then cause no change.
            Me.tabProgressInfo.SelectedIndex = 1
            Me.tabProgressInfo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The label copies the input's properties and is added to the same parent, so it sits at the
    ''' same position. BringToFront puts it on top. The "lblS_" prefix gives the label a name that
    ''' cannot clash with the input's own name. The label becomes visible here only for search-only
    ''' users.
    ''' </summary>
    Private Sub addShowOnlyLabel(ByVal ctlInput As Control, ByVal lblShow As Label)
        Me.CopyControlProperty(ctlInput, lblShow)
        lblShow.Name = "lblS_" & ctlInput.Name
        lblShow.Visible = False
        ctlInput.Parent.Controls.Add(lblShow)
        lblShow.BringToFront()
        If Me.IsSearchOnly Then
            ctlInput.Visible = False
            lblShow.Visible = True
        End If
    End Sub

    ''' <summary>表示専用ラベルに入力欄の内容を写す(検索のみの利用者)</summary>
    Private Sub setShowOnlyText()
        ' Only search-only users see these labels, so editing users skip the copy. A check box or
        ' radio button shows its caption when it is checked and an empty string otherwise, so an
        ' unchecked option shows as blank.
        If Not Me.IsSearchOnly Then Exit Sub
        Me.lblDecline.Text = If(Me.chkDecline.Checked, Me.chkDecline.Text, String.Empty)
        Me.lblRepayment.Text = If(Me.chkRepayment.Checked, Me.chkRepayment.Text, String.Empty)
        Me.lblNotReach.Text = If(Me.chkNotReach.Checked, Me.chkNotReach.Text, String.Empty)
        Me.lblBankItem0.Text = If(Me.rdoBankItem0.Checked, Me.rdoBankItem0.Text, String.Empty)
        Me.lblBankItem1.Text = If(Me.rdoBankItem1.Checked, Me.rdoBankItem1.Text, String.Empty)
        Me.lblBankItem4.Text = If(Me.rdoBankItem4.Checked, Me.rdoBankItem4.Text, String.Empty)
        Me.lblBankNameNo.Text = Me.txtBankNameNo.Text
        Me.lblBranchNameNo.Text = Me.txtBranchNameNo.Text
        Me.lblAccountNo.Text = Me.txtAccountNo.Text
        Me.lblAccountName.Text = Me.txtAccountName.Text
        Me.lblBookNo0.Text = Me.txtBookNo0.Text
        Me.lblBookNo1.Text = Me.txtBookNo1.Text
        Me.lblBookAccountName.Text = Me.txtBookAccountName.Text
    End Sub

    ''' <summary>メモ機能(F1)を使えるようにする</summary>
    Private Sub initializeMemo()
        ' The memo feature is marked usable only when a database connection object exists. The
        ' function button at index 0 starts disabled either way.
        mUseableMemo = (gobjDB IsNot Nothing)
        Me.objFunction(0).EnabledNormal = False
    End Sub

    ''' <summary>選ばれた給付方法の入力欄だけを表示する</summary>
    Private Sub setBankInfoControls()
        ' Each panel is visible exactly when its radio button is checked. When none is checked,
        ' all three panels are hidden.
        Me.pnlBank.Visible = Me.rdoSupplyWayBank.Checked
        Me.pnlPostOffice.Visible = Me.rdoSupplyWayPostOffice.Checked
        Me.pnlCash.Visible = Me.rdoSupplyWayCash.Checked
    End Sub

    ''' <summary>給付辞退欄の表示</summary>
    Protected Sub SetDeclineControl(ByVal bolVisible As Boolean)
        ' At most one of the check box and its label is visible: the check box for editing users,
        ' the label for search-only users. When bolVisible is False, both are hidden.
        Me.chkDecline.Visible = bolVisible And Not Me.IsSearchOnly
        Me.lblDecline.Visible = bolVisible And Me.IsSearchOnly
    End Sub

    ''' <summary>返金対象欄の表示</summary>
    Protected Sub SetRepaymentControl(ByVal bolVisible As Boolean)
        Me.chkRepayment.Visible = bolVisible And Not Me.IsSearchOnly
        Me.lblRepayment.Visible = bolVisible And Me.IsSearchOnly
    End Sub

    ''' <summary>申請勧奨通知不達欄の表示</summary>
    Protected Sub SetNotReachControl(ByVal bolVisible As Boolean)
        Me.chkNotReach.Visible = bolVisible And Not Me.IsSearchOnly
        Me.lblNotReach.Visible = bolVisible And Me.IsSearchOnly
    End Sub

    ''' <summary>理由欄を表示し、候補を項目名から読み込む</summary>
    Protected Sub SetReasonControl(ByVal intKind As NGCodeKind)
        ' Any kind other than 返戻理由I is treated as 不備理由. The kind is stored in cmbReason.Tag, and
        ' doSearch_ShowData reads it to decide whether to select the stored 返戻理由 or 不備理由. The
        ' caption set here also appears in GetValueReason's message.
        Dim strView As String
        Select Case intKind
            Case NGCodeKind.返戻理由I
                Me.lblH_Reason.Text = "返戻理由"
                strView = "v項目名_返戻理由"
            Case Else
                Me.lblH_Reason.Text = "不備理由"
                strView = "v項目名_不備理由"
        End Select
        Me.cmbReason.Tag = intKind
        Me.pnlReason.Visible = True
        Me.setCodeCombo(Me.cmbReason, strView, Me.lblH_Reason.Text)
    End Sub

    ''' <summary>組戻し理由欄の表示。表示する場合は候補を項目名から読み込む</summary>
    Protected Sub SetAgainControl(ByVal bolVisible As Boolean)
        ' Hiding the panel leaves the combo's items as they are. GetValueAgain then returns
        ' Nothing, because it checks the panel's visibility first.
        Me.pnlAgain.Visible = bolVisible
        If bolVisible Then
            Me.setCodeCombo(Me.cmbAgain, "v項目名_組戻し理由", Me.lblH_Again.Text)
        End If
    End Sub

    ' 項目名のビューの [キー１] と [翻訳１] をコンボの候補にする(先頭は未選択)
    Private Sub setCodeCombo(ByVal cmbTarget As ComboBox, ByVal strView As String, ByVal strCaption As String)
        ' The first item has code ChrW(0) and stands for "not selected". getComboCode returns
        ' ChrW(0) for it, the same as for no selection. If gobjDB is Nothing or the query fails,
        ' the combo gets only this blank item.
        Dim arrList As New ArrayList
        arrList.Add(New ComboItemChar(String.Empty, ChrW(0)))

        Dim rs As ADODB.Recordset = Nothing
        If gobjDB IsNot Nothing Then
            ' The items come out in [キー１] order, so the combo's order follows the codes, not the
            ' display text.
            If gobjDB.RsSelect("SELECT [キー１],[翻訳１] FROM " & Me.TableAccept(strView) & " ORDER BY [キー１] ASC;", rs, 60) Then
                Try
                    Do Until rs.EOF
                        arrList.Add(New ComboItemChar(Me.GetDBString(rs.Fields("翻訳１").Value), Me.GetDBChar(rs.Fields("キー１").Value)))
                        rs.MoveNext()
                    Loop
                Catch ex As Exception
                    Me.ShowErrorMessageDB(strCaption & "の候補取得中にエラーが発生しました。", ex.Message)
                Finally
                    ' The recordset is closed only on this path, because it exists only after
                    ' RsSelect succeeds.
                    rs.Close()
                End Try
            Else
                Me.ShowErrorMessageDB(strCaption & "の候補取得中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If
        cmbTarget.DataSource = arrList
        cmbTarget.DisplayMember = "Display"
        cmbTarget.ValueMember = "Code"
        ' Binding a DataSource selects the first item, so the index is reset to -1 to leave the
        ' combo visibly empty.
        cmbTarget.SelectedIndex = -1
    End Sub

    ' コンボで選ばれているコード(未選択・空行は ChrW(0))
    Private Function getComboCode(ByVal cmbTarget As ComboBox) As Char
        ' The blank first item also yields ChrW(0), because its Code is ChrW(0), so callers cannot
        ' tell "left blank" from "nothing selected".
        If cmbTarget.SelectedIndex < 0 OrElse Not TypeOf cmbTarget.SelectedItem Is ComboItemChar Then Return ChrW(0)
        Return DirectCast(cmbTarget.SelectedItem, ComboItemChar).Code
    End Function

    ' コードに一致する候補を選ぶ(無ければ未選択)
    Private Sub setComboCode(ByVal cmbTarget As ComboBox, ByVal chrCode As Char)
        ' The reset comes first, so a code that is not in the list leaves nothing selected. The
        ' search takes the first match: code "2" in the items [blank, "1", "2"] selects index 2.
        cmbTarget.SelectedIndex = -1
        If chrCode = ChrW(0) Then Exit Sub
        For intIdx As Integer = 0 To cmbTarget.Items.Count - 1
            If TypeOf cmbTarget.Items(intIdx) Is ComboItemChar AndAlso DirectCast(cmbTarget.Items(intIdx), ComboItemChar).Code = chrCode Then
                cmbTarget.SelectedIndex = intIdx
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "画面表示"

    ''' <summary>処理中表示(覆いのパネルと待機カーソル)</summary>
    Private Sub setWait(ByVal bolWait As Boolean)
        ' The two cover panels block input while work runs. Refresh paints pnlCover1 immediately,
        ' before the long work keeps the UI thread busy.
        Me.pnlCover1.Visible = bolWait
        Me.pnlCover2.Visible = bolWait
        If bolWait Then
            Me.pnlCover1.BringToFront()
            Me.pnlCover2.BringToFront()
            Me.Cursor = Cursors.WaitCursor
            Me.pnlCover1.Refresh()
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>家族一覧を広げる(個人情報欄に重ねる)・元に戻す</summary>
    Private Sub setFamilyInfoWide(ByVal bolWide As Boolean)
        ' The wide layout keeps the narrow Left, Width and Bottom and moves Top up to
        ' pnlPersonInfo.Top. For example, with narrow bounds from 300 to 500 and the person panel
        ' at 100, the family list runs from 100 with height 400. Narrow restores the captured
        ' rectangle exactly.
        If mFamilyInfoNarrowBounds.IsEmpty Then mFamilyInfoNarrowBounds = Me.pnlFamilyInfo.Bounds
        If bolWide Then
            Me.pnlFamilyInfo.SetBounds(mFamilyInfoNarrowBounds.Left, Me.pnlPersonInfo.Top, _
                                       mFamilyInfoNarrowBounds.Width, mFamilyInfoNarrowBounds.Bottom - Me.pnlPersonInfo.Top)
            Me.pnlFamilyInfo.BringToFront()
        Else
            Me.pnlFamilyInfo.Bounds = mFamilyInfoNarrowBounds
        End If
        Me.btnFamilyInfoWide.Visible = Not bolWide
        Me.btnFamilyInfoNarrow.Visible = bolWide
    End Sub

    ''' <summary>家族一覧の給付額欄の表示(辞退中は「辞退」)</summary>
    Private Function showFamilyInfoGetAmountMoney(ByVal intIndex As Integer) As String
        ' The checks run in this order. An amount of zero or less gives an empty cell, even for a
        ' person who declined. A declined person with an amount shows "辞退". Anyone else shows the
        ' formatted amount, so 15000 becomes "15,000". The edited flags mE給付辞退B are used, so
        ' unsaved changes show at once.
        If Me.m給付額I(intIndex) <= 0 Then Return String.Empty
        If Me.mE給付辞退B(intIndex) Then Return "辞退"
        Return Me.m給付額I(intIndex).ToString("#,##0")
    End Function

    ''' <summary>検索した世帯を画面に表示する</summary>
    Private Sub doSearch_ShowData()
        ' The state stays at Setting while the controls are filled, and no line below changes it.
        Me.mFormState = FormState.Setting

        '受付情報
        Me.txtBarcode.Text = Me.mバーコードS
        ' The supply number is zero-padded to the barcode's length. An 8-character barcode with
        ' 支給番号 345 shows "00000345".
        Me.lblSupplyNo.Text = Me.m支給番号L.ToString.PadLeft(Me.mバーコードS.Length, "0"c)
        Me.lblNationality.Text = Me.m国籍区分S
        ' The date, place and terminal are written only when a 受付日 is stored. Otherwise these
        ' controls keep their current text.
        If Me.m受付日D <> Nothing Then
            Me.txtAcceptDate.Text = C日付.和暦変換(Me.m受付日D, DATE_FORMAT)
            Me.lblAcceptPlace.Text = Me.m受付場所S
            Me.lblAcceptTerminal.Text = Me.m受付端末S
        End If

        '家族一覧
        Me.dgvFamilyInfo.Rows.Clear()
        ' Each member adds one row. The temp array is sized to the grid's column count and indexed
        ' by FamilyCol, so the grid's column order must match FamilyCol. For a DV member, name,
        ' birth date and kana stay blank unless IsShowPersonDataDV is True. In the status column,
        ' the DV text takes precedence over the adult-ward text.
        For intC1 As Integer = 0 To Me.m世帯人数I - 1
            Dim temp(Me.dgvFamilyInfo.ColumnCount - 1) As String
            Dim blnShown As Boolean = (Not Me.mDVB(intC1)) OrElse Me.IsShowPersonDataDV
            If Me.mDVB(intC1) Then
                temp(FamilyCol.状況C) = TEXT_PERSON_ATTRIBUTE_DV
            ElseIf Me.m成年被後見人B(intC1) Then
                temp(FamilyCol.状況C) = TEXT_PERSON_ATTRIBUTE_ADULTWARD
            End If
            If blnShown Then
                temp(FamilyCol.漢字氏名C) = Me.m漢字氏名S(intC1)
                temp(FamilyCol.生年月日C) = Me.GetSearchFormatBD(Me.m生年月日D(intC1))
                temp(FamilyCol.カナ氏名C) = Me.mカナ氏名S(intC1)
            End If
            temp(FamilyCol.続柄C) = Me.m続柄名S(intC1)
            temp(FamilyCol.性別C) = Me.m性別S(intC1)
            ' A negative age is left blank.
            If Me.m年齢I(intC1) >= 0 Then temp(FamilyCol.年齢C) = Me.m年齢I(intC1).ToString
            temp(FamilyCol.給付額C) = Me.showFamilyInfoGetAmountMoney(intC1)
            ' The personal number is padded to ten digits, so 12345 shows as "0000012345".
            temp(FamilyCol.個人番号C) = Me.m個人番号L(intC1).ToString.PadLeft(10, "0"c)
            temp(FamilyCol.消除事由C) = Me.m消除事由S(intC1)
            Me.dgvFamilyInfo.Rows.Add(temp)
            Me.dgvFamilyInfo.Rows(intC1).Tag = True
        Next

        '口座情報
        Dim strSupplyWay As String = Me.m支給方法区分C.ToString.Trim(ChrW(0))
        Me.setSupplyWayRadio(Me.rdoSupplyWayBank, strSupplyWay = SUPPLY_WAY_BANK)
        Me.setSupplyWayRadio(Me.rdoSupplyWayPostOffice, strSupplyWay = SUPPLY_WAY_POST_OFFICE)
        Me.setSupplyWayRadio(Me.rdoSupplyWayCash, strSupplyWay = SUPPLY_WAY_CASH)
        Select Case strSupplyWay
            Case SUPPLY_WAY_BANK
                ' Integer.MinValue marks a missing number, and its field is left untouched. Bank
                ' codes are padded to 4 digits, branches to 3 and accounts to 7 (5 becomes
                ' "0005"). The ゆうちょ book numbers are padded to 5 and 8 digits.
                Me.SetRadioSelectValue(Me.pnlBank, Me.m口座種別C.ToString)
                If Me.m金融機関コードI <> Integer.MinValue Then Me.txtBankNameNo.Text = Me.m金融機関コードI.ToString.PadLeft(4, "0"c)
                If Me.m支店コードI <> Integer.MinValue Then Me.txtBranchNameNo.Text = Me.m支店コードI.ToString.PadLeft(3, "0"c)
                If Me.m口座番号I <> Integer.MinValue Then Me.txtAccountNo.Text = Me.m口座番号I.ToString.PadLeft(7, "0"c)
                Me.lblBankName.Text = Me.m金融機関名S
                Me.lblBranchName.Text = Me.m支店名S
                Me.txtAccountName.Text = Me.m口座名義人カナS
            Case SUPPLY_WAY_POST_OFFICE
                If Me.m支店コードI <> Integer.MinValue Then Me.txtBookNo0.Text = Me.m支店コードI.ToString.PadLeft(5, "0"c)
                If Me.m口座番号I <> Integer.MinValue Then Me.txtBookNo1.Text = Me.m口座番号I.ToString.PadLeft(8, "0"c)
                Me.txtBookAccountName.Text = Me.m口座名義人カナS
        End Select
        Me.setBankInfoControls()

        '理由・組戻し理由・申請勧奨不達
        If Me.pnlReason.Visible Then
            If CType(Me.cmbReason.Tag, NGCodeKind) = NGCodeKind.返戻理由I Then
                Me.setComboCode(Me.cmbReason, Me.m返戻理由C)
            Else
                Me.setComboCode(Me.cmbReason, Me.m不備理由C)
            End If
            Me.cmbReason.Enabled = Not Me.IsSearchOnly
        End If
        If Me.pnlAgain.Visible Then
            Me.setComboCode(Me.cmbAgain, Me.m組戻し理由C)
            Me.cmbAgain.Enabled = Not Me.IsSearchOnly
        End If
        Me.chkNotReach.Checked = Me.m申請勧奨不達B
        Me.chkNotReach.Enabled = Not Me.IsSearchOnly
        ' A reprint count of zero or less leaves the label's current text unchanged.
        If Me.m再送付番号I > 0 Then Me.lblReprintCount.Text = Me.m再送付番号I.ToString

        '進捗状況
        Me.showProgress()

        '個人
        If Me.m世帯人数I > 0 Then
            Me.dgvFamilyInfo.Rows(0).Selected = True
            Me.showPersonData(0)
        End If
        ' This runs last, so the search-only labels copy the values just loaded.
        Me.setShowOnlyText()
    End Sub

    ' 給付方法のラジオボタン：一致すれば選択、しなければ(固定指定の無いものだけ)解除
    Private Sub setSupplyWayRadio(ByVal rdoTarget As RadioButton, ByVal bolMatch As Boolean)
        ' A radio button with a Tag is never unchecked here. One without a Tag is cleared when it
        ' does not match.
        If bolMatch Then
            rdoTarget.Checked = True
        ElseIf rdoTarget.Tag Is Nothing Then
            rdoTarget.Checked = False
        End If
    End Sub

    ' 進捗状況タブ(通過した段階・現在の段階の色付け)と処理日タブ
    Private Sub showProgress()
        ' Each progress code marks earlier stages as passed and one label as active. At 審査P and
        ' 振込P the active label depends on the result flag. A code not listed here leaves lblActive
        ' as Nothing. A stored 返金日 also marks the repayment label as passed.
        Dim lblPassed As New List(Of Label)
        Dim lblActive As Label = Nothing
        Select Case Me.m進捗状況I
            Case ProgressCode.発送P, ProgressCode.再発送P
                lblActive = Me.lblProgressPost
            Case ProgressCode.返戻P
                lblPassed.Add(Me.lblProgressPost) : lblActive = Me.lblProgressReturn
            Case ProgressCode.受付P
                lblPassed.Add(Me.lblProgressPost) : lblActive = Me.lblProgressAccept
            Case ProgressCode.審査P
                lblPassed.AddRange(New Label() {Me.lblProgressPost, Me.lblProgressAccept})
                lblActive = If(Me.m審査結果B, Me.lblProgressExamine, Me.lblProgressExamineNG)
            Case ProgressCode.口座登録P, ProgressCode.データ作成P
                lblPassed.AddRange(New Label() {Me.lblProgressPost, Me.lblProgressAccept, Me.lblProgressExamine})
                lblActive = Me.lblProgressPreparePay
            Case ProgressCode.振込P
                lblPassed.AddRange(New Label() {Me.lblProgressPost, Me.lblProgressAccept, Me.lblProgressExamine, Me.lblProgressPreparePay})
                lblActive = If(Me.m振込み結果B, Me.lblProgressComplete, Me.lblProgressPayNG)
            Case ProgressCode.辞退P
                lblActive = Me.lblProgressDecline
        End Select
        If Me.m返金日D <> Nothing Then lblPassed.Add(Me.lblProgressRepayment)

        '返金
        Dim dateRepayment() As Date = {Me.m返金対象登録日D, Me.m返金口座登録日D, Me.m返金データ作成日D, Me.m返金日D}
        Dim lblRepayment() As Label = {Me.lblProgressRepaymentTarget, Me.lblProgressRegRepaymentBankInfo, Me.lblProgressCreateRepaymentData, Me.lblProgressCompleteR}
        Dim lblRepaymentActive As Label = Nothing
        ' The four repayment dates are walked in order. Each stored date makes its label active
        ' and moves the previous active label to passed. If only the first and third dates exist,
        ' the first label is passed, the third is active and the second is left as it was.
        For intIdx As Integer = 0 To dateRepayment.Length - 1
            If dateRepayment(intIdx) <> Nothing Then
                If lblRepaymentActive IsNot Nothing Then lblPassed.Add(lblRepaymentActive)
                lblRepaymentActive = lblRepayment(intIdx)
            End If
        Next

        ' Passed labels are styled first, then the two active labels. Nothing entries are skipped,
        ' so a state with no active stage colours none.
        For Each lbl As Label In lblPassed
            lbl.BackColor = Me.COLOR_PROGRESS_PASSED
            lbl.Font = Me.FONT_PROGRESS_PASSED
        Next
        For Each lbl As Label In New Label() {lblActive, lblRepaymentActive}
            If lbl IsNot Nothing Then
                lbl.BackColor = Me.COLOR_PROGRESS_ACTIVE
                lbl.Font = Me.FONT_PROGRESS_ACTIVE
            End If
        Next

        '処理日
        Dim dateList() As Date = {Me.m発送日D, Me.m再発送日D, Me.m返戻日D, Me.m受付日D, Me.m審査日D, Me.m口座情報登録日D, _
                                   Me.m支給通知書発送日D, Me.m振込み予定日D, Me.m振込み日D, Me.m辞退日D, Me.m返金日D, _
                                   Me.m返金依頼書発送日D, Me.m返金受領書発送日D, Me.m返金対象登録日D, Me.m返金口座登録日D, Me.m返金データ作成日D}
        ' dateList and lblList are matched by position, so both must keep the same length and
        ' order. Each missing date clears its label.
        Dim lblList() As Label = {Me.lblProgressDatePost, Me.lblProgressDatePostAgain, Me.lblProgressDateRetuen, Me.lblProgressDateAccept, _
                                   Me.lblProgressDateExamine, Me.lblProgressDateRegBankInfo, Me.lblProgressDatePostNotice, _
                                   Me.lblProgressDatePaySchedule, Me.lblProgressDatePay, Me.lblProgressDateDecline, Me.lblProgressDateRepayment, _
                                   Me.lblProgressDateRequestRepaymentPost, Me.lblProgressDateReceiveRepaymentPost, _
                                   Me.lblProgressDateRepaymentTarget, Me.lblProgressDateRegRepaymentBankInfo, Me.lblProgressDateCreateRepaymentData}
        For intIdx As Integer = 0 To dateList.Length - 1
            lblList(intIdx).Text = If(dateList(intIdx) = Nothing, String.Empty, C日付.和暦変換(dateList(intIdx), DATE_FORMAT))
        Next
    End Sub

    ''' <summary>世帯員1人の詳細を表示する</summary>
    Private Sub showPersonData(ByVal intIndex As Integer)
        ' An out-of-range index returns before anything changes, so mIndexActivePerson keeps its
        ' previous value.
        If intIndex < 0 Or intIndex >= Me.m世帯人数I Then Exit Sub

        ' The same DV rule as the family list applies here. Address, phone, name and birth date
        ' are blanked, but sex, age, number and relation are still shown.
        Dim blnShown As Boolean = (Not Me.mDVB(intIndex)) OrElse Me.IsShowPersonDataDV
        Me.lblPersonName.Text = If(blnShown, Me.m漢字氏名S(intIndex), String.Empty)
        Me.txtPersonNameKana.Text = If(blnShown, Me.mカナ氏名S(intIndex), String.Empty)
        If blnShown AndAlso Me.m生年月日D(intIndex) <> Nothing Then
            Me.txtPersonBD.Text = C日付.和暦変換(Me.m生年月日D(intIndex), DATE_FORMAT)
        Else
            Me.txtPersonBD.Text = String.Empty
        End If
        Me.lblPersonalSex.Text = Me.m性別S(intIndex)
        Me.lblPersonAge.Text = If(Me.m年齢I(intIndex) >= 0, Me.m年齢I(intIndex).ToString, String.Empty)
        Me.lblPersonNo.Text = Me.m個人番号L(intIndex).ToString.PadLeft(10, "0"c)
        Me.lblAttention1.Visible = Me.mDVB(intIndex)
        Me.lblAttention2.Visible = Me.m成年被後見人B(intIndex)
        Me.lblRelationCode.Text = Me.m続柄コードS(intIndex)
        Me.lblRelation.Text = Me.m続柄名S(intIndex)
        Me.lblZip.Text = If(blnShown, Me.m現住所郵便番号S(intIndex), String.Empty)
        Me.lblAddressCode.Text = If(blnShown, Me.m現住所住所コードS(intIndex), String.Empty)
        Me.lblAddress0.Text = If(blnShown, Me.m現住所0S(intIndex), String.Empty)
        Me.lblAddress1.Text = If(blnShown, Me.m現住所1S(intIndex), String.Empty)
        Me.lblTelNo.Text = If(blnShown, Me.m電話番号S(intIndex), String.Empty)
        Me.lblMoveAddress0.Text = If(blnShown, Me.m異動先住所0S(intIndex), String.Empty)
        Me.lblMoveAddress1.Text = If(blnShown, Me.m異動先住所1S(intIndex), String.Empty)
        ' 住民日 and 消除日 arrive as "yyyy/MM/dd" text from doSearch_GetDataPersons. An empty string
        ' shows as blank.
        Me.lblRegistrantDate.Text = If(Me.m住民日S(intIndex).Length > 0, C日付.和暦変換(Me.m住民日S(intIndex), DATE_FORMAT), String.Empty)
        Me.lblDeleteDate.Text = If(Me.m消除日S(intIndex).Length > 0, C日付.和暦変換(Me.m消除日S(intIndex), DATE_FORMAT), String.Empty)
        Me.lblDeleteCode.Text = Me.m消除事由コードS(intIndex)
        Me.lblDelete.Text = Me.m消除事由S(intIndex)

        '加算対象
        Me.lblAddItem.Text = String.Empty
        ' With one 加算対象 item, its text goes into the label. With more than one, the combo shows
        ' the member's own list, but only while lblAddItem is visible. With none, both stay empty.
        Me.cmbAddItem.Visible = False
        Dim intCount As Integer = Me.m加算対象項目(intIndex).Count
        If intCount = 1 Then
            Me.lblAddItem.Text = DirectCast(Me.m加算対象項目(intIndex)(0), ComboItemAttribute).Display
        ElseIf intCount > 1 AndAlso Me.lblAddItem.Visible Then
            Me.cmbAddItem.DataSource = Me.m加算対象項目(intIndex)
            Me.cmbAddItem.DisplayMember = "Display"
            Me.cmbAddItem.ValueMember = "Code"
            Me.cmbAddItem.SelectedIndex = 0
            Me.cmbAddItem.Visible = True
        End If

        '辞退・返金対象(給付額のある人だけ変更できる)
        Me.chkDecline.Checked = Me.mE給付辞退B(intIndex)
        ' Decline and repayment can be changed only for members with an amount above zero, and not
        ' by search-only users. The ticks show the edited copies, not the stored values.
        Me.chkDecline.Enabled = Me.m給付額I(intIndex) > 0 AndAlso Not Me.IsSearchOnly
        Me.chkRepayment.Checked = Me.mE返金対象B(intIndex)
        Me.chkRepayment.Enabled = Me.m給付額I(intIndex) > 0 AndAlso Not Me.IsSearchOnly

        ' The index of the member on display is recorded here, after all the detail fields are
        ' filled.
        Me.mIndexActivePerson = intIndex
        Me.setShowOnlyText()
    End Sub

#End Region

#Region "検索"

    ''' <summary>カナ氏名・生年月日(yyyy / yyyyMM / yyyyMMdd)で代表者を探し、選ばれた世帯のバーコードを返す。無ければNothing。</summary>
    Private Function doSearch_SearchPersonName(ByVal strNameKana As String, ByVal strTargetBD As String) As String
        ' TOP takes one more row than SEARCH_MAX_COUNT, so an oversized result shows up as a row
        ' count above the limit: with a limit of 100, 101 rows means too many. Only households of
        ' the current mode whose 状態フラグ is below DeleteWaiting are found. The values list must
        ' follow the order of the ? placeholders.
        Dim strSql As String = "SELECT TOP " & (SEARCH_MAX_COUNT + 1).ToString & _
            " d.[バーコード],p.[漢字氏名],v1.[翻訳１]AS[性別S]," & Me.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D],d.[支給番号]" & _
            " FROM (" & Me.TableAccept("定額給付情報") & " d" & _
            " INNER JOIN " & Me.TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード] AND d.[代表者番号]=p.[個人番号])" & _
            " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]" & _
            " WHERE d.[種別コード]=? AND d.[状態フラグ]<?"
        Dim values As New List(Of Object) From {gSystemMode, CInt(ProgressCode.DeleteWaiting)}
        If Not String.IsNullOrEmpty(strNameKana) Then
            ' 前方一致。LIKE の特殊文字はタブでエスケープする
            Dim strLike As String = strNameKana.Replace("%", vbTab & "%").Replace("_", vbTab & "_").Replace("[", vbTab & "[")
            strSql &= " AND p.[カナ氏名] LIKE ? ESCAPE '" & vbTab & "'"
            values.Add(strLike & "%")
        End If
        If Not String.IsNullOrEmpty(strTargetBD) Then
            ' Fewer than 8 characters gives a prefix match, so a four-digit year finds every birth
            ' date that starts with it. Eight or more characters must match the stored value
            ' exactly.
            If strTargetBD.Length < 8 Then
                strSql &= " AND p.[生年月日] LIKE ?"
                values.Add(strTargetBD & "%")
            Else
                strSql &= " AND p.[生年月日]=?"
                values.Add(strTargetBD)
            End If
        End If
        strSql &= " ORDER BY p.[カナ氏名]ASC,p.[生年月日]ASC,d.[支給番号]ASC;"

        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        If Not パラメータ付き実行(strSql, rs, strError, values.ToArray) Then
            Me.ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", strError)
            Return Nothing
        End If

        ' The rows are copied into memory so the recordset can close before any dialog opens. Each
        ' row holds five values in the order barcode, name, birth date, sex, supply number, and
        ' they are copied by position into strItemData up to SearchListCol.KindCount.
        Dim lstRows As New List(Of String())
        Try
            Do Until rs.EOF
                Dim strBarcode As String = Me.GetDBString(rs.Fields("バーコード").Value)
                lstRows.Add(New String() {strBarcode, _
                                          Me.GetDBString(rs.Fields("漢字氏名").Value), _
                                          Me.GetSearchFormatBD(Me.GetDBDate(rs.Fields("生年月日D").Value)), _
                                          Me.GetDBString(rs.Fields("性別S").Value), _
                                          Me.GetDBLong(rs.Fields("支給番号").Value).ToString.PadLeft(strBarcode.Length, "0"c)})
                rs.MoveNext()
            Loop
        Catch ex As Exception
            Me.ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", ex.Message)
            Return Nothing
        Finally
            rs.Close()
        End Try

        If lstRows.Count = 0 Then
            Me.ShowErrorMessageCommon("該当する給付情報がありません。", Me.Text)
            Return Nothing
        End If
        If lstRows.Count > SEARCH_MAX_COUNT Then
            Me.ShowErrorMessageCommon("該当件数が" & SEARCH_MAX_COUNT.ToString & "件を超えています。条件を追加してください。", Me.Text)
            Return Nothing
        End If

        ' The array is indexed column first: three hits give strItemData(KindCount - 1, 2).
        Dim strItemData(SearchListCol.KindCount - 1, lstRows.Count - 1) As String
        For intRow As Integer = 0 To lstRows.Count - 1
            For intCol As Integer = 0 To SearchListCol.KindCount - 1
                strItemData(intCol, intRow) = lstRows(intRow)(intCol)
            Next
        Next
        ' 1件ならそのまま、複数なら一覧から選ぶ
        Return Me.SearchDataExtract(strItemData)
    End Function

    ''' <summary>個人番号の人が属する世帯のバーコードを返す。無ければNothing。</summary>
    Private Function doSearch_SearchParameter(ByVal lngPersonNumber As Long) As String
        ' The join uses only 世帯コード, so any member's number finds the household. TOP 1 returns the
        ' barcode of the first matching 定額給付情報 row.
        Dim strSql As String = "SELECT TOP 1 d.[バーコード]" & _
            " FROM " & Me.TableAccept("定額給付情報") & " d" & _
            " INNER JOIN " & Me.TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード]" & _
            " WHERE d.[種別コード]=? AND d.[状態フラグ]<? AND p.[個人番号]=?;"
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        If Not パラメータ付き実行(strSql, rs, strError, gSystemMode, CInt(ProgressCode.DeleteWaiting), lngPersonNumber) Then
            Me.ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", strError)
            Return Nothing
        End If
        Dim strBarcode As String = Nothing
        Try
            If Not rs.EOF Then strBarcode = Me.GetDBString(rs.Fields("バーコード").Value)
        Finally
            rs.Close()
        End Try
        If String.IsNullOrEmpty(strBarcode) Then
            Me.ShowErrorMessageCommon("該当する給付情報がありません。", Me.Text)
            Return Nothing
        End If
        Return strBarcode
    End Function

    ''' <summary>世帯員を読み込む(代表者を先頭にする)。エラーまたは世帯員が無ければFalse。</summary>
    Private Function doSearch_GetDataPersons(ByVal lng世帯コード As Long, ByVal lng代表者個人番号 As Long) As Boolean
        ' strPay selects the mode's flag column: mode 1 reads 子育て給付辞退フラグ, and every other mode
        ' reads 定額給付辞退フラグ.
        Dim strPay As String = If(gSystemMode = 1, "子育て", "定額")
        Dim strSql As String = "SELECT p.*,v1.[翻訳１]AS[性別S]" & _
            "," & If(gSystemMode = 1, SQL_PAY_CHILD, SQL_PAY_FIXED) & "AS[給付額V]" & _
            "," & Me.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D]" & _
            "," & Me.GetSqlFieldGetChangesText("p.[消除事由コード]") & "AS[消除事由S]" & _
            " FROM " & Me.TableRecipient("個人情報") & " p" & _
            " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]" & _
            " WHERE " & Me.GetSqlWhereFamilyPerson(lng世帯コード, "p.") & _
            " ORDER BY (CASE WHEN p.[個人番号]=? THEN 0 ELSE 1 END)ASC,p.[続柄コード]ASC,p.[生年月日]ASC,p.[個人番号]ASC;"
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        If Not パラメータ付き実行(strSql, rs, strError, lng代表者個人番号) Then
            Me.ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", strError)
            Return False
        End If

        ' Each row is copied into a Hashtable keyed by field name, so the recordset closes before
        ' the arrays are sized. The SELECT uses p.*, so optional fields such as the 加算項目 columns
        ' are checked with ContainsKey.
        Dim lstRows As New List(Of Hashtable)
        Try
            Do Until rs.EOF
                Dim hstRow As New Hashtable
                For intCol As Integer = 0 To rs.Fields.Count - 1
                    hstRow(rs.Fields(intCol).Name) = rs.Fields(intCol).Value
                Next
                lstRows.Add(hstRow)
                rs.MoveNext()
            Loop
        Catch ex As Exception
            Me.ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", ex.Message)
            Return False
        Finally
            rs.Close()
        End Try
        If lstRows.Count = 0 Then
            Me.ShowErrorMessageCommon("世帯員の個人情報がありません。", Me.Text)
            Return False
        End If

        ' All per-member arrays are rebuilt with the same upper bound and indexed by the member's
        ' position in the sorted result. A new per-member array must be added here as well, or it
        ' keeps the previous household's size.
        Dim intU As Integer = lstRows.Count - 1
        Me.m世帯人数I = lstRows.Count
        Me.m個人番号L = New Long(intU) {} : Me.m個人国籍区分I = New Integer(intU) {}
        Me.m漢字氏名S = New String(intU) {} : Me.mカナ氏名S = New String(intU) {}
        Me.m性別S = New String(intU) {} : Me.m生年月日D = New Date(intU) {} : Me.m年齢I = New Integer(intU) {}
        Me.m続柄コードS = New String(intU) {} : Me.m続柄名S = New String(intU) {}
        Me.m現住所住所コードS = New String(intU) {} : Me.m現住所郵便番号S = New String(intU) {}
        Me.m現住所0S = New String(intU) {} : Me.m現住所1S = New String(intU) {} : Me.m電話番号S = New String(intU) {}
        Me.m住民日S = New String(intU) {} : Me.m消除日S = New String(intU) {}
        Me.m消除事由コードS = New String(intU) {} : Me.m消除事由S = New String(intU) {}
        Me.m異動先住所0S = New String(intU) {} : Me.m異動先住所1S = New String(intU) {}
        Me.m給付額I = New Integer(intU) {} : Me.m給付辞退B = New Boolean(intU) {} : Me.m返金対象B = New Boolean(intU) {}
        Me.m成年被後見人B = New Boolean(intU) {} : Me.mDVB = New Boolean(intU) {}
        Me.m申請書ファイル名S = New String(intU) {} : Me.m申請書画像パスS = New String(intU) {}
        Me.m代理人氏名S = New String(intU) {} : Me.m加算対象項目 = New ArrayList(intU) {}

        For intC1 As Integer = 0 To intU
            Dim hstP As Hashtable = lstRows(intC1)
            Me.m個人番号L(intC1) = Me.GetDBLong(hstP("個人番号"))
            Me.m個人国籍区分I(intC1) = Me.GetDBInteger(hstP("国籍区分"))
            Me.m漢字氏名S(intC1) = Me.GetDBString(hstP("漢字氏名"))
            Me.mカナ氏名S(intC1) = Me.GetDBString(hstP("カナ氏名"))
            Me.m性別S(intC1) = Me.GetDBString(hstP("性別S"))
            Me.m生年月日D(intC1) = Me.GetDBDate(hstP("生年月日D"))
            Me.m年齢I(intC1) = Me.CalcAge(Me.m生年月日D(intC1))
            Me.m続柄コードS(intC1) = Me.GetDBString(hstP("続柄コード"))
            Me.m続柄名S(intC1) = Me.GetDBString(hstP("続柄名"))
            Me.m現住所住所コードS(intC1) = Me.GetDBString(hstP("現住所住所コード"))
            Dim intZip As Integer = Me.GetDBInteger(hstP("現住所郵便番号"))
            ' Integer.MinValue marks a missing postal code. Otherwise 1234567 is formatted as
            ' "123-4567".
            Me.m現住所郵便番号S(intC1) = If(intZip <> Integer.MinValue, C日付.NumberFormat(CType(intZip, Object), "000-0000"), String.Empty)
            Me.m現住所0S(intC1) = Me.GetDBString(hstP("現住所１"))
            Me.m現住所1S(intC1) = Me.GetDBString(hstP("現住所２"))
            Me.m電話番号S(intC1) = Me.GetDBString(hstP("電話番号"))
            ' The stored dates are "yyyyMMdd" text and are kept as "yyyy/MM/dd" text for
            ' showPersonData to convert.
            Me.m住民日S(intC1) = C日付.日付変換(Me.GetDBString(hstP("住民日")), "yyyyMMdd", "yyyy/MM/dd")
            Me.m消除日S(intC1) = C日付.日付変換(Me.GetDBString(hstP("消除日")), "yyyyMMdd", "yyyy/MM/dd")
            Me.m消除事由コードS(intC1) = Me.GetDBString(hstP("消除事由コード"))
            Me.m消除事由S(intC1) = Me.GetDBString(hstP("消除事由S"))
            ' 送付先が無ければ異動先を表示する
            Me.m異動先住所0S(intC1) = Me.GetDBString(hstP("送付先住所１"))
            Me.m異動先住所1S(intC1) = Me.GetDBString(hstP("送付先住所２"))
            ' The 異動先 address is used only when both 送付先 lines are empty.
            If Me.m異動先住所0S(intC1).Length < 1 And Me.m異動先住所1S(intC1).Length < 1 Then
                Me.m異動先住所0S(intC1) = Me.GetDBString(hstP("異動先住所１"))
                Me.m異動先住所1S(intC1) = Me.GetDBString(hstP("異動先住所２"))
            End If
            Me.m給付額I(intC1) = Me.GetDBInteger(hstP("給付額V"))
            Me.m給付辞退B(intC1) = (Me.GetDBString(hstP(strPay & "給付辞退フラグ")) = "1")
            Me.m返金対象B(intC1) = (Me.GetDBString(hstP(If(gSystemMode = 1, "子育て給付返金フラグ", "臨時給付返金フラグ"))) = "1")
            Me.m成年被後見人B(intC1) = (Me.GetDBString(hstP("成年被後見人フラグ")) = "1")
            Me.mDVB(intC1) = (Me.GetDBString(hstP("ＤＶフラグ")) = "1")
            Me.m申請書ファイル名S(intC1) = Me.GetDBString(hstP("申請書画像ファイル名"))
            Me.m申請書画像パスS(intC1) = Me.GetDBString(hstP("申請書画像パス"))
            Me.m代理人氏名S(intC1) = String.Empty
            '加算対象項目(加算項目０１～１５ が '1' の項目)
            Me.m加算対象項目(intC1) = New ArrayList
            ' The field name is the item number, padded to two digits and made full-width: 3
            ' becomes "加算項目０３". Every master item whose Code equals that number is added to the
            ' member's list.
            For intItem As Integer = 1 To ADD_ITEM_FIELD_COUNT
                Dim strField As String = "加算項目" & StrConv(intItem.ToString.PadLeft(2, "0"c), VbStrConv.Wide)
                If hstP.ContainsKey(strField) AndAlso Me.GetDBString(hstP(strField)) = "1" Then
                    For Each objItem As ComboItemAttribute In Me.mMasterAddItem
                        If CInt(objItem.Code) = intItem Then Me.m加算対象項目(intC1).Add(objItem)
                    Next
                End If
            Next
        Next
        ' 画面で変更する辞退・返金対象は登録値の写しから始める
        Me.mE給付辞退B = DirectCast(Me.m給付辞退B.Clone, Boolean())
        Me.mE返金対象B = DirectCast(Me.m返金対象B.Clone, Boolean())
        Return True
    End Function

#End Region

#Region "入力値の取得"

    ''' <summary>受付日。入力欄が表示されていなければ登録済みの受付日。入力に誤りがあればNothing。</summary>
    Protected Function GetValueAcceptDate() As Date
        ' When the input is hidden, the stored date is returned without any check.
        If Not Me.txtAcceptDate.Visible Then Return Me.m受付日D

        ' ActionLostFocus is called before the text is read.
        Me.txtAcceptDate.ActionLostFocus()
        Dim strValue As String = Me.txtAcceptDate.Text.Trim
        Dim datValue As Date = Nothing
        If strValue.Length = 0 Then
            Me.ShowErrorMessageInput(Me.lblH_AcceptDate.Text & "を入力してください。")
        ElseIf Not C日付.TryParse(strValue, datValue) Then
            Me.ShowErrorMessageInput(Me.lblH_AcceptDate.Text & "に日付として使用できない値が入力されています。")
            datValue = Nothing
        ElseIf Me.DATE_DATUM <> Nothing AndAlso datValue.Date < Me.DATE_DATUM Then
            Me.ShowErrorMessageInput(C日付.和暦変換(Me.DATE_DATUM, DATE_FORMAT) & "より前の" & Me.lblH_AcceptDate.Text & "は登録できません。")
            datValue = Nothing
        End If
        ' Each failure returns Nothing, so callers test the result against Nothing. Focus moves to
        ' the input only when it can take focus.
        If datValue = Nothing AndAlso Me.txtAcceptDate.CanFocus Then Me.txtAcceptDate.Select()
        Return datValue.Date
    End Function

    ''' <summary>登録する進捗状況。全員が辞退していれば辞退P、取りやめならNone。</summary>
    Protected Function GetValueProgress(ByVal intSetProgress As ProgressCode) As ProgressCode
        ' The household is judged with the edited decline flags, so declines ticked but not yet
        ' saved are counted.
        Return Me.GetValueSetProgress(Me.m進捗状況I, intSetProgress, Me.m世帯人数I, Me.m給付額I, Me.mE給付辞退B, True)
    End Function

    ''' <summary>
    ''' 給付方法と口座情報(BankInfoCol の並び)。給付方法が選ばれていなければ支給方法区分は空。
    ''' 入力に誤りがあればNothing。
    ''' </summary>
    ''' <param name="bolNecessarySupplyWay">給付方法の選択を必須とする</param>
    ''' <param name="bolNecessaryAccount">口座の各項目の入力を必須とする</param>
    Protected Function GetValueBankInfo(ByVal bolNecessarySupplyWay As Boolean, ByVal bolNecessaryAccount As Boolean) As String()
        ' Every entry starts as an empty string, never Nothing. Cash fills only 支給方法区分. With no
        ' method chosen and none required, every entry stays empty, and UpdateDB treats that as
        ' "no account".
        Dim strInfo(BankInfoCol.Count - 1) As String
        For intIdx As Integer = 0 To strInfo.Length - 1
            strInfo(intIdx) = String.Empty
        Next

        Dim lstCheck As New List(Of KeyValuePair(Of Control, String))
        If Me.rdoSupplyWayBank.Checked Then
            strInfo(BankInfoCol.支給方法区分) = SUPPLY_WAY_BANK
            ' 金融機関区分 comes from the stored value, not from anything on the screen.
            strInfo(BankInfoCol.金融機関区分) = Me.m金融機関区分C.ToString.Trim(ChrW(0))
            strInfo(BankInfoCol.口座種類コード) = If(Me.GetRadioSelectValue(Me.pnlBank), String.Empty)
            strInfo(BankInfoCol.金融機関コード) = Me.txtBankNameNo.Text.Trim
            strInfo(BankInfoCol.支店コード) = Me.txtBranchNameNo.Text.Trim
            strInfo(BankInfoCol.口座番号) = Me.txtAccountNo.Text.Trim
            strInfo(BankInfoCol.口座名義人カナ) = Me.txtAccountName.Text.Trim
            ' The radio entry's message is Nothing when an account type is chosen, so the check
            ' loop skips it. When no type is chosen, the entry fails regardless of the control's
            ' text, because it is a RadioButton.
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.rdoBankItem0, If(strInfo(BankInfoCol.口座種類コード).Length = 0, Me.lblH_BankItem.Text, Nothing)))
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.txtBankNameNo, Me.lblH_BankName.Text))
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.txtBranchNameNo, Me.lblH_BranchName.Text))
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.txtAccountNo, Me.lblH_AccountNo.Text))
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.txtAccountName, Me.lblH_AccountName.Text))
        ElseIf Me.rdoSupplyWayPostOffice.Checked Then
            strInfo(BankInfoCol.支給方法区分) = SUPPLY_WAY_POST_OFFICE
            ' For ゆうちょ, book number 0 goes into 支店コード and book number 1 into 口座番号. 金融機関区分 and
            ' 口座種類コード stay empty.
            strInfo(BankInfoCol.金融機関コード) = POST_OFFICE_BANK_CODE.ToString
            strInfo(BankInfoCol.支店コード) = Me.txtBookNo0.Text.Trim
            strInfo(BankInfoCol.口座番号) = Me.txtBookNo1.Text.Trim
            strInfo(BankInfoCol.口座名義人カナ) = Me.txtBookAccountName.Text.Trim
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.txtBookNo0, Me.lblH_BookNo0.Text))
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.txtBookNo1, Me.lblH_BookNo1.Text))
            lstCheck.Add(New KeyValuePair(Of Control, String)(Me.txtBookAccountName, Me.lblH_BookAccountName.Text))
        ElseIf Me.rdoSupplyWayCash.Checked Then
            strInfo(BankInfoCol.支給方法区分) = SUPPLY_WAY_CASH
        ElseIf bolNecessarySupplyWay Then
            Me.ShowErrorMessageInput("給付方法を選択してください。")
            Return Nothing
        End If

        If bolNecessaryAccount Then
            ' Entries are checked in the order they were added. The first empty one stops the
            ' check with a message and focus. Line breaks in the caption are removed for the
            ' message.
            For Each kvp As KeyValuePair(Of Control, String) In lstCheck
                If kvp.Value Is Nothing Then Continue For
                If TypeOf kvp.Key Is RadioButton OrElse kvp.Key.Text.Trim.Length = 0 Then
                    Me.ShowErrorMessageInput(kvp.Value.Replace(vbCrLf, String.Empty) & "を入力してください。")
                    If kvp.Key.CanFocus Then kvp.Key.Select()
                    Return Nothing
                End If
            Next
        End If
        Return strInfo
    End Function

    ''' <summary>選ばれた理由のコード。選ばれていなければメッセージを出して ChrW(0)。</summary>
    Protected Function GetValueReason() As Char
        ' The message is shown, but ChrW(0) is still returned, so callers must test the code
        ' themselves.
        Dim chrCode As Char = Me.getComboCode(Me.cmbReason)
        If chrCode = ChrW(0) Then
            Me.ShowErrorMessageInput(Me.lblH_Reason.Text & "を選択してください。")
            If Me.cmbReason.CanFocus Then Me.cmbReason.Select()
        End If
        Return chrCode
    End Function

    ''' <summary>選ばれた組戻し理由のコード。欄が無いか選ばれていなければNothing。</summary>
    Protected Function GetValueAgain() As String
        ' No message is shown here: a hidden panel and an empty selection both give Nothing.
        If Not Me.pnlAgain.Visible Then Return Nothing
        Dim chrCode As Char = Me.getComboCode(Me.cmbAgain)
        If chrCode = ChrW(0) Then Return Nothing
        Return chrCode.ToString
    End Function

#End Region

#Region "更新"

    ''' <summary>金融機関コード・支店コードから名称を表示する</summary>
    ''' <param name="bolSetBankName">Falseなら銀行名はそのままで支店だけを確かめる</param>
    Private Sub setBankName(ByVal strBankCode As String, ByVal strBranchCode As String, Optional ByVal bolSetBankName As Boolean = True)
        Dim intBank As Integer
        Dim intBranch As Integer
        ' A bank code that is not an integer ends the method silently. The branch is searched only
        ' when it parses.
        If Not Integer.TryParse(strBankCode, intBank) Then Exit Sub
        Dim bolBranch As Boolean = Not String.IsNullOrEmpty(strBranchCode) AndAlso Integer.TryParse(strBranchCode, intBranch)

        ' CAST to int makes "0005" and "5" match the same row. The padded codes are written back
        ' to the text boxes, so typing "5" leaves "0005".
        Dim strSql As String = "SELECT TOP 1 [銀行名],[支店名] FROM " & Me.TableAccept("銀行マスタ") & " WHERE CAST([銀行コード] AS int)=?"
        Dim values As New List(Of Object) From {intBank}
        If bolBranch Then
            strSql &= " AND CAST([支店コード] AS int)=?"
            values.Add(intBranch)
        End If
        strSql &= ";"
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        If Not パラメータ付き実行(strSql, rs, strError, values.ToArray) Then
            Me.ShowErrorMessageDB("銀行マスタの検索中にエラーが発生しました。", strError)
            Exit Sub
        End If
        Try
            If rs.EOF Then
                ' The message names the branch whenever a branch code was given, because then both
                ' codes had to match.
                Me.ShowErrorMessageInput("該当する" & If(bolBranch, Me.lblH_BranchName.Text, Me.lblH_BankName.Text) & "がありません。")
                Exit Sub
            End If
            If bolSetBankName Then
                Me.txtBankNameNo.Text = intBank.ToString.PadLeft(4, "0"c)
                Me.lblBankName.Text = Me.GetDBString(rs.Fields("銀行名").Value)
            End If
            If bolBranch Then
                Me.txtBranchNameNo.Text = intBranch.ToString.PadLeft(3, "0"c)
                Me.lblBranchName.Text = Me.GetDBString(rs.Fields("支店名").Value)
            End If
        Finally
            rs.Close()
        End Try
    End Sub

    ''' <summary>申請勧奨通知不達の印を直ちに登録する</summary>
    Private Sub updateDBNotReachState(ByVal bolWriteHistory As Boolean)
        ' The 申請勧奨不達 value for the database comes from gobjDBRelate.GetNotReachDBValue applied to
        ' m申請勧奨不達B. It is written and committed straight away through UpdateDBProvisionField.
        Me.UpdateDBProvisionField("申請勧奨不達", gobjDBRelate.GetNotReachDBValue(Me.m申請勧奨不達B), bolWriteHistory, "申請勧奨通知不達")
    End Sub

    ''' <summary>
    ''' 表示中の世帯の 定額給付情報 の1列(strField)を objValue にし、bolWriteHistory なら処理履歴も残す(1つのトランザクション)。
    ''' 失敗は「strTitle の登録中にエラーが発生しました。」で知らせる。
    ''' </summary>
    Protected Function UpdateDBProvisionField(ByVal strField As String, ByVal objValue As Object, ByVal bolWriteHistory As Boolean, ByVal strTitle As String) As Boolean
        ' Each step runs only if every earlier step succeeded, and strError keeps the message of
        ' the step that failed. The column name is inserted into the SQL text, while the value is
        ' passed as a parameter. The row is found by mode, 国籍区分 and 世帯コード.
        Dim strError As String = Nothing
        Dim rs As ADODB.Recordset = Nothing
        Dim blnExec As Boolean = gobjDB.DbBeginTrans()
        If Not blnExec Then strError = gobjDB.エラー内容
        If blnExec Then
            blnExec = パラメータ付き実行("UPDATE " & Me.TableAccept("定額給付情報") & " SET [" & strField & "]=?" & _
                                         " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strError, _
                                         objValue, gSystemMode, Me.m国籍区分I, Me.m世帯コードL)
        End If
        If blnExec AndAlso bolWriteHistory Then
            blnExec = gobjHistory.InsertHistoryProvision(gSystemMode, Me.m国籍区分I, Me.m世帯コードL, HistoryAction.UPDATE)
            If Not blnExec Then strError = gobjHistory.ErrorMessage
        End If
        If blnExec Then
            blnExec = gobjDB.DbCommitTrans()
            If Not blnExec Then strError = gobjDB.エラー内容
        End If
        If Not blnExec Then
            gobjDB.DbRollbackTrans()
            Me.ShowErrorMessageDB(strTitle & "の登録中にエラーが発生しました。", strError)
        End If
        Return blnExec
    End Function

    ''' <summary>
    ''' 給付情報(進捗状況・受付・審査・理由・給付額計)、世帯員の辞退・返金対象、口座情報を
    ''' 1つのトランザクションで登録し、処理履歴を残す。登録できたら世帯を表示しなおす。
    ''' </summary>
    Protected Sub UpdateDB(ByVal intProgress As ProgressCode, ByVal udtData As UpdateAcceptData)
        ' Every date column set by this method uses datToday: the server date when known,
        ' otherwise the local date.
        Dim datToday As Date = If(Me.mServerNow = Nothing, Date.Today, Me.mServerNow.Date)
        ' Each "?" added to strSet is paired with a value added to the list in the same order. The
        ' three WHERE values are appended last so they line up with the WHERE placeholders.
        Dim strSet As String = "[状態フラグ]=?"
        Dim values As New List(Of Object) From {CInt(intProgress)}

        ' 受付日は入力欄が表示されている(受付前・受付中)ときだけ、受付場所・端末とともに登録する
        If udtData.受付日D <> Nothing AndAlso Me.txtAcceptDate.Visible Then
            strSet &= ",[受付日]=?,[受付場所コード]=?,[受付端末]=?"
            values.AddRange(New Object() {udtData.受付日D.Date, g受付場所コード, gobjIni情報.端末名称})
        End If
        If udtData.審査結果S IsNot Nothing Then
            strSet &= ",[審査結果]=?"
            values.Add(udtData.審査結果S)
            ' 審査日は審査の登録か、まだ無いときに入れる(審査日時はサーバーの現在時刻)
            If intProgress = ProgressCode.審査P OrElse Me.m審査日D = Nothing Then
                strSet &= ",[審査日]=?,[審査日時]=" & SQL_SERVER_NOW
                values.Add(datToday)
            End If
        End If
        If udtData.不備理由C <> ChrW(0) Then
            strSet &= ",[不備理由]=?"
            values.Add(udtData.不備理由C.ToString)
        End If
        If udtData.返戻理由C <> ChrW(0) Then
            ' A 返戻 reason also stamps 返戻日, and a transfer result also stamps 振込み日, both with
            ' datToday.
            strSet &= ",[返戻理由]=?,[返戻日]=?"
            values.AddRange(New Object() {udtData.返戻理由C.ToString, datToday})
        End If
        If udtData.振込結果S IsNot Nothing Then
            strSet &= ",[振込み結果]=?,[振込み日]=?"
            values.AddRange(New Object() {udtData.振込結果S, datToday})
        End If
        If udtData.組戻理由S IsNot Nothing Then
            strSet &= ",[組戻し理由]=?"
            values.Add(udtData.組戻理由S)
        End If
        ' Account data is written only when the array exists and 支給方法区分 is not empty. 口座情報登録日 is
        ' stamped only at 口座登録P.
        Dim bolAccount As Boolean = udtData.口座情報S IsNot Nothing AndAlso udtData.口座情報S(BankInfoCol.支給方法区分).Length > 0
        If bolAccount AndAlso intProgress = ProgressCode.口座登録P Then
            strSet &= ",[口座情報登録日]=?"
            values.Add(datToday)
        End If
        ' 辞退日 is set only once: an existing date is kept.
        If intProgress = ProgressCode.辞退P AndAlso Me.m辞退日D = Nothing Then
            strSet &= ",[辞退日]=?"
            values.Add(datToday)
        End If
        ' Whether 給付額計 is written depends on the progress before this update. The total is
        ' computed from the edited decline flags.
        If gobjDBRelate.IsUnlockPaySum(Me.m進捗状況I) Then
            strSet &= ",[給付額計]=?"
            values.Add(Me.GetValuePaySum(Me.m世帯人数I, Me.m給付額I, Me.mE給付辞退B))
        End If
        values.AddRange(New Object() {gSystemMode, Me.m国籍区分I, Me.m世帯コードL})

        gobjHistory.BatchTargetClear()
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        Dim blnExec As Boolean = gobjDB.DbBeginTrans()
        If Not blnExec Then strError = gobjDB.エラー内容

        '給付情報
        If blnExec Then
            blnExec = パラメータ付き実行("UPDATE " & Me.TableAccept("定額給付情報") & " SET " & strSet & _
                                         " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strError, values.ToArray)
        End If
        If blnExec Then
            blnExec = gobjHistory.InsertHistoryProvision(gSystemMode, Me.m国籍区分I, Me.m世帯コードL, HistoryAction.UPDATE)
            If Not blnExec Then strError = gobjHistory.ErrorMessage
        End If

        '世帯員の辞退・返金対象(変更された人だけ)
        Dim strDecline As String = If(gSystemMode = 1, "子育て給付辞退", "定額給付辞退")
        Dim strRepayment As String = If(gSystemMode = 1, "子育て給付返金", "臨時給付返金")
        ' Only members whose decline or repayment flag changed are updated. A flag writes "1" with
        ' datToday, or "0" with Nothing for its date. Each row is keyed by the member's own 国籍区分,
        ' and the loop stops at the first failure.
        For intC1 As Integer = 0 To Me.m世帯人数I - 1
            If Not blnExec Then Exit For
            If Me.mE給付辞退B(intC1) = Me.m給付辞退B(intC1) AndAlso Me.mE返金対象B(intC1) = Me.m返金対象B(intC1) Then Continue For
            blnExec = パラメータ付き実行("UPDATE " & Me.TableRecipient("個人情報") & _
                                         " SET [" & strDecline & "フラグ]=?,[" & strDecline & "日]=?,[" & strRepayment & "フラグ]=?,[" & strRepayment & "日]=?" & _
                                         " WHERE [個人番号]=? AND [国籍区分]=?;", rs, strError, _
                                         If(Me.mE給付辞退B(intC1), "1", "0"), If(Me.mE給付辞退B(intC1), CType(datToday, Object), Nothing), _
                                         If(Me.mE返金対象B(intC1), "1", "0"), If(Me.mE返金対象B(intC1), CType(datToday, Object), Nothing), _
                                         Me.m個人番号L(intC1), Me.m個人国籍区分I(intC1))
            If blnExec Then
                blnExec = gobjHistory.InsertHistoryPerson(Me.m個人番号L(intC1), Me.m個人国籍区分I(intC1), HistoryAction.UPDATE)
                If Not blnExec Then strError = gobjHistory.ErrorMessage
            End If
        Next

        '口座情報(振込情報・返金口座情報)：行が無ければ追加する
        If blnExec AndAlso bolAccount Then
            ' The account is upserted: a count decides between UPDATE and INSERT, and both reset
            ' 削除フラグ to '0'. intOrNull drops leading zeros, so account "0012345" is stored as
            ' 12345, and doSearch_ShowData pads it back to seven digits.
            Dim strTable As String = Me.TableAccept(Me.bankInfoTableName)
            Dim info() As String = udtData.口座情報S
            Dim accountValues() As Object = {info(BankInfoCol.支給方法区分), nullIfEmpty(info(BankInfoCol.金融機関区分)), _
                                             intOrNull(info(BankInfoCol.金融機関コード)), intOrNull(info(BankInfoCol.支店コード)), _
                                             nullIfEmpty(info(BankInfoCol.口座種類コード)), intOrNull(info(BankInfoCol.口座番号)), _
                                             nullIfEmpty(info(BankInfoCol.口座名義人カナ))}
            Dim bolExists As Boolean = False
            blnExec = パラメータ付き実行("SELECT COUNT(*) AS[件数] FROM " & strTable & " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", _
                                         rs, strError, gSystemMode, Me.m国籍区分I, Me.m世帯コードL)
            If blnExec Then
                ' rs is reused for the next statement, so it is closed right after the count is
                ' read.
                bolExists = Me.GetDBInteger(rs.Fields("件数").Value) > 0
                rs.Close()
                Dim lstAll As New List(Of Object)(accountValues)
                lstAll.AddRange(New Object() {gSystemMode, Me.m国籍区分I, Me.m世帯コードL})
                If bolExists Then
                    blnExec = パラメータ付き実行("UPDATE " & strTable & " SET [支給方法区分]=?,[金融機関区分]=?,[金融機関コード]=?,[支店コード]=?" & _
                                                 ",[口座種類コード]=?,[口座番号]=?,[口座名義人カナ]=?,[削除フラグ]='0'" & _
                                                 " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strError, lstAll.ToArray)
                Else
                    blnExec = パラメータ付き実行("INSERT INTO " & strTable & "([支給方法区分],[金融機関区分],[金融機関コード],[支店コード]" & _
                                                 ",[口座種類コード],[口座番号],[口座名義人カナ],[削除フラグ],[種別コード],[国籍区分],[世帯コード])" & _
                                                 " VALUES(?,?,?,?,?,?,?,'0',?,?,?);", rs, strError, lstAll.ToArray)
                End If
            End If
            If blnExec Then
                ' The history action follows the upsert: UPDATE when the row existed, INSERT
                ' otherwise.
                blnExec = gobjHistory.InsertHistoryPayInfo(Not Me.IsFormRepayment, gSystemMode, Me.m国籍区分I, Me.m世帯コードL, _
                                                           If(bolExists, HistoryAction.UPDATE, HistoryAction.INSERT))
                If Not blnExec Then strError = gobjHistory.ErrorMessage
            End If
        End If

        If blnExec Then
            blnExec = gobjDB.DbCommitTrans()
            If Not blnExec Then strError = gobjDB.エラー内容
        End If
        ' Any failure rolls back every change and names the action by the button's caption with
        ' line feeds removed. With caption "受付", for example, the message reads
        ' "受付の登録中にエラーが発生しました。". The screen keeps the user's edits.
        If Not blnExec Then
            gobjDB.DbRollbackTrans()
            Me.ShowErrorMessageDB(Me.btnAccept.Text.Replace(vbLf, String.Empty) & "の登録中にエラーが発生しました。", strError)
            Exit Sub
        End If

        ' 登録した内容で表示しなおす
        Me.mFormState = FormState.Shown
        Me.txtBarcode.Text = Me.mバーコードS
        Me.doSearch(SearchKind.KeyBarCode)
    End Sub

    ''' <summary>
    ''' Both Nothing and an empty string become Nothing, so blank fields go to the database as
    ''' parameter value Nothing.
    ''' </summary>
    Private Shared Function nullIfEmpty(ByVal strValue As String) As Object
        If String.IsNullOrEmpty(strValue) Then Return Nothing
        Return strValue
    End Function

    ''' <summary>
    ''' Only text that parses as an Integer gives a number. Empty or non-numeric text gives Nothing.
    ''' </summary>
    Private Shared Function intOrNull(ByVal strValue As String) As Object
        Dim intValue As Integer
        If Integer.TryParse(strValue, intValue) Then Return intValue
        Return Nothing
    End Function

#End Region

End Class
