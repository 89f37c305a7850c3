' Backs the individual roster-record update form: it turns values into SQL literals, wires change
' events and calendar links on panel controls, fills combo and checked-list candidates from lookup
' views, and drives the form's look and locking from its state. setStateView is the hub. It stores
' mFormState, recolours and locks the panels, enables the search buttons, refilters cmbFixedKind
' through setFixedKindItemSelect, and shows the delete button according to isUsableActionDelete.
' updateDB performs the save: it checks pay-amount changes against mInfo flags, opens a
' transaction, builds per-mode info, updates the person row, provision data and history, and
' commits only if every step succeeds. mData holds the loaded record and mInfo holds one row per
' system mode; initializeSelectItems must run first so that mFixdKindDataSource and
' mRelationDataSource are filled before the filter and the relation-name lookup read them.
Partial Public Class frm名簿データ個別更新
    Inherits frm名簿データ個別更新ベース

    '************************************************************************************************
    '個別更新処理:コントロール関連処理
    '************************************************************************************************
    '************************************************************************************************
    'SQL値変換処理
    '************************************************************************************************
    Private Function getSqlValue(ByVal pValue As Object) As String
        ' Delegates with bolToString False, so Integer and Long values come out unquoted and dates
        ' come out as quoted yyyy/MM/dd.
        Return getSqlValue(pValue, False)
    End Function

    ''' <summary>
    ''' Builds SQL literal text from a boxed value. Each type's "no value" sentinel maps to NULL:
    ''' Char 0, Integer.MinValue, Long.MinValue, DateTime.MinValue and the empty string. bolToString
    ''' quotes numbers and switches dates to eight digits with no separators, so 42 gives 42 by
    ''' default and '42' when bolToString is set.
    ''' </summary>
    Private Function getSqlValue(ByVal pValue As Object, ByRef bolToString As Boolean) As String
        ' Stays NULL when no branch assigns it, which covers Nothing (TypeOf is False for Nothing)
        ' and any type not listed, such as Decimal or Boolean.
        Dim strRet As String = "NULL"
        If TypeOf pValue Is Char Then
            Dim chrValue As Char = DirectCast(pValue, Char)
            If chrValue <> ChrW(0) Then
                strRet = "'" & chrValue & "'"
            End If
        ElseIf TypeOf pValue Is Integer Then
            Dim intValue As Integer = DirectCast(pValue, Integer)
            If intValue <> Integer.MinValue Then
                strRet = intValue.ToString()
                If bolToString Then
                    strRet = "'" & strRet & "'"
                End If
            End If
        ElseIf TypeOf pValue Is Long Then
            Dim lngValue As Long = DirectCast(pValue, Long)
            If lngValue <> Long.MinValue Then
                strRet = lngValue.ToString()
                If bolToString Then
                    strRet = "'" & strRet & "'"
                End If
            End If
        ElseIf TypeOf pValue Is DateTime Then
            Dim dtmValue As DateTime = DirectCast(pValue, DateTime)
            If dtmValue <> DateTime.MinValue Then
                If Not bolToString Then
                    strRet = "'" & C日付.西暦変換(dtmValue, "yyyy/MM/dd") & "'"
                Else
                    strRet = "'" & C日付.西暦変換(dtmValue, "yyyyMMdd") & "'"
                End If
            End If
        ElseIf TypeOf pValue Is String Then
            Dim strValue As String = DirectCast(pValue, String)
            If strValue.Length > 0 Then
                ' Doubling each single quote keeps the literal closed, so it's becomes 'it''s'.
                strRet = "'" & strValue.Replace("'", "''") & "'"
            End If
        End If
        Return strRet
    End Function

    '************************************************************************************************
    'コンテナ内コントロールのイベント設定処理
    '************************************************************************************************
    Private Sub initializeEventHandleOnContainer(ByRef pContainer As Control)
        ' Only the direct children of pContainer are visited; nested containers are not recursed
        ' into, so each panel has to be passed in separately.
        For Each ctlTarget As Control In pContainer.Controls
            If TypeOf ctlTarget Is ButtonCalendar Then
                ' The button's name without its first five characters is the key used to find its
                ' partner date box.
                Dim strLinkName As String = ctlTarget.Name.Substring(5)
                For intIndex As Integer = 0 To pContainer.Controls.Count - 1
                    ' The partner must be exactly a TextBoxDate, since GetType() Is rejects
                    ' subclasses, and the key must last occur at index 3 of its name. A button
                    ' named XXXXXFoo therefore links to a date box named txtFoo. Only the first
                    ' match is linked.
                    If pContainer.Controls(intIndex).GetType() Is GetType(TextBoxDate) AndAlso pContainer.Controls(intIndex).Name.LastIndexOf(strLinkName) = 3 Then
                        DirectCast(ctlTarget, ButtonCalendar).SetLink(DirectCast(pContainer.Controls(intIndex), TextBoxDate))
                        Exit For
                    End If
                Next
            ElseIf TypeOf ctlTarget Is TextBox Then
                AddHandler DirectCast(ctlTarget, TextBox).TextChanged, AddressOf EditControl_Changed
            ElseIf TypeOf ctlTarget Is TextBoxNumber Then
                AddHandler DirectCast(ctlTarget, TextBoxNumber).TextChanged, AddressOf EditControl_Changed
            ElseIf TypeOf ctlTarget Is TextBoxKana Then
                AddHandler DirectCast(ctlTarget, TextBoxKana).TextChanged, AddressOf EditControl_Changed
            ElseIf TypeOf ctlTarget Is TextBoxDate Then
                AddHandler DirectCast(ctlTarget, TextBoxDate).TextChanged, AddressOf EditControl_Changed
            ElseIf TypeOf ctlTarget Is ComboBox Then
                AddHandler DirectCast(ctlTarget, ComboBox).SelectedIndexChanged, AddressOf EditControl_Changed
            ElseIf TypeOf ctlTarget Is CheckBox Then
                AddHandler DirectCast(ctlTarget, CheckBox).CheckedChanged, AddressOf EditControl_Changed
            ElseIf TypeOf ctlTarget Is CheckedListBox Then
                ' ItemCheck fires before the item's check state changes and has its own event-args
                ' type, so it is routed to a separate handler.
                AddHandler DirectCast(ctlTarget, CheckedListBox).ItemCheck, AddressOf EditControl_ChangedCheckItem
            ElseIf TypeOf ctlTarget Is RadioButton Then
                AddHandler DirectCast(ctlTarget, RadioButton).CheckedChanged, AddressOf EditControl_Changed
            End If
        Next
    End Sub

    '************************************************************************************************
    '項目選択設定処理
    '************************************************************************************************
    Private Function initializeSelectItems() As Boolean
        ' Shared failure flag for all thirteen lists. Once it is False, later lists are still
        ' queried, but they show no error box and are not bound.
        Dim blnRet As Boolean = True

        ' Each index selects one lookup view name and the control that receives its rows.
        For intIndex As Integer = 0 To 12
            Dim cmb As ComboBox = Nothing
            Dim chk As CheckedListBox = Nothing
            Dim strDispName As String = Nothing
            Dim bolInsertBlank As Boolean = True
            ' The default Value column is the constant expression (0), so every row carries Value
            ' 0 unless a case supplies a real expression.
            Dim strSqlWhere As String = "(0)"
            Dim strSqlOrder As String = "[キー１]"
            Select Case intIndex
                Case 0
                    strDispName = "性別"
                    cmb = cmbPersonSex
                Case 1
                    ' Sets no control. This list is only kept in mRelationDataSource for
                    ' getRelationName, and it has no blank row.
                    strDispName = "続柄"
                    bolInsertBlank = False
                Case 2
                    strDispName = "町丁目"
                    cmb = cmbNowAddressCode
                Case 3
                    strDispName = "町丁目"
                    cmb = cmbMoveAddressCode
                Case 4
                    strDispName = "町丁目"
                    cmb = cmbSendAddressCode
                Case 5
                    strDispName = "定額給付額区分"
                    cmb = cmbFixedKind
                    ' The Value column becomes the SQL_PAY_FIXED expression with its placeholder
                    ' replaced by [キー１], so each fixed-kind row carries the number that
                    ' setFixedKindItemSelect later uses as its standard.
                    strSqlWhere = SQL_PAY_FIXED.Replace(SQL_PAY_FIXED_FIELD, "[キー１]")
                Case 6
                    strDispName = "定額給付リスト区分"
                    cmb = cmbFixedListKind
                Case 7
                    strDispName = "子育て給付金区分"
                    cmb = cmbChildKind
                    strSqlWhere = SQL_PAY_CHILD.Replace(SQL_PAY_CHILD_FIELD, "[キー１]")
                Case 8
                    strDispName = "在留資格"
                    cmb = cmbResideLicense
                Case 9
                    strDispName = "住定事由"
                    cmb = cmbStayStart
                Case 10
                    strDispName = "消除事由"
                    cmb = cmbDelete
                Case 11
                    strDispName = "異動事由"
                    cmb = cmbModifyReason
                Case 12
                    strDispName = "加算対象項目"
                    chk = cltAddItem
                    bolInsertBlank = False
                    ' Left-pads keys to ten characters so numeric-text codes sort numerically: '9'
                    ' becomes '0000000009' and sorts before '0000000010'.
                    strSqlOrder = "RIGHT('0000000000'+[キー１], 10)"
            End Select
            If cmb IsNot Nothing Then
                cmb.Items.Clear()
            ElseIf chk IsNot Nothing Then
                chk.Items.Clear()
            End If
            Dim mComboItemList As New ArrayList
            ' A leading entry with an empty code and Value 0 lets the combo show "nothing chosen".
            If bolInsertBlank Then mComboItemList.Add(New ComboItemAttribute(String.Empty, String.Empty, String.Empty, 0))
            ' strSqlWhere is spliced in as a select-list column aliased Value, not as a WHERE
            ' clause.
            Dim strSqlSelect As String = "SELECT [キー１]AS[Code],[翻訳１]AS[Display],[属性２]AS[Attribute]," & strSqlWhere & "AS[Value]" & _
                                            " FROM " & TableAccept("v項目名_" & strDispName) & " ORDER BY " & strSqlOrder & " ASC;"
            Dim objRs As ADODB.Recordset = Nothing
            If gobjDB.RsSelect(strSqlSelect, objRs, 60) Then
                Try
                    Do Until objRs.EOF
                        Dim strCode As String = GetDBString(objRs.Fields("Code").Value)
                        Dim strDisp As String = GetDBString(objRs.Fields("Display").Value)
                        Dim strAttribute As String = GetDBString(objRs.Fields("Attribute").Value)
                        Dim intValue As Integer = GetDBInteger(objRs.Fields("Value").Value)
                        mComboItemList.Add(New ComboItemAttribute(strDisp, strCode, strAttribute, intValue))
                        objRs.MoveNext()
                    Loop
                Catch oExcept As Exception
                    ' Only the first failure is reported. After that, blnRet is False and later
                    ' errors stay silent.
                    If blnRet Then ShowErrorMessageDB(strDispName & "の候補取得中にエラーが発生しました。", oExcept.Message) : blnRet = False
                Finally
                    ' Closes the recordset whether the loop finished or threw. This path runs only
                    ' when RsSelect succeeded.
                    objRs.Close()
                End Try
            Else
                If blnRet Then ShowErrorMessageDB(strDispName & "の候補取得中にエラーが発生しました。", gobjDB.エラー内容) : blnRet = False
            End If
            objRs = Nothing

            If blnRet Then
                If cmb IsNot Nothing Then
                    ' Binding the list replaces the cleared Items. Display and Code are the
                    ' ComboItemAttribute properties used for text and value.
                    cmb.DataSource = mComboItemList
                    cmb.DisplayMember = "Display"
                    cmb.ValueMember = "Code"
                ElseIf chk IsNot Nothing Then
                    chk.DataSource = mComboItemList
                    chk.DisplayMember = "Display"
                    chk.ValueMember = "Code"
                End If
            End If
            If blnRet Then
                Select Case strDispName
                    Case "定額給付額区分"
                        ' Both saved lists must stay the same object references, because
                        ' setFixedKindItemSelect compares DataSource to mFixdKindDataSource by
                        ' reference and getRelationName reads mRelationDataSource.
                        mFixdKindDataSource = mComboItemList '開き時に修正するため、データソースを保管
                    Case "続柄"
                        mRelationDataSource = mComboItemList '開き時に修正するため、データソースを保管
                End Select
            End If
            ' Selects the first entry, which is the blank row where one was added. The checked
            ' list box gets no selection.
            If cmb IsNot Nothing AndAlso cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
        Next

        Return blnRet
    End Function

    '************************************************************************************************
    '一連の処理での消除ボタン使用可否
    '************************************************************************************************
    Private ReadOnly Property isUsableActionDelete() As Boolean
        Get
            ' Delete can only be offered while a record is shown for modification.
            If mFormState = FormState.Shown_Modify Then
                ' mData(0) is the loaded record's person number, compared against column 3 of each
                ' mInfo row.
                Dim lngPersonNo As Long = DirectCast(mData(0), Long)
                ' Every active mode row (column 0 True) must pass all three checks: its column 3
                ' must not be this person, column 1 must allow cancelling, and its pay amount must
                ' not be positive. The first failing row returns False.
                For intSystemMode As Integer = 0 To mInfo.GetLength(0) - 1
                    If DirectCast(mInfo(intSystemMode, 0), Boolean) Then
                        If DirectCast(mInfo(intSystemMode, 3), Long) = lngPersonNo Then
                            '対象者の情報であれば不許可
                            Return False
                        End If
                        If Not DirectCast(mInfo(intSystemMode, 1), Boolean) Then
                            '取消可能でない場合は不許可
                            Return False
                        End If
                        ' Only modes 0 and 1 map to a pay field (mData(40) and mData(46)); any
                        ' other mode keeps 0 and never blocks here.
                        Dim intValuePay As Integer = 0
                        Select Case intSystemMode
                            Case 0
                                intValuePay = DirectCast(mData(40), Integer)
                            Case 1
                                intValuePay = DirectCast(mData(46), Integer)
                        End Select
                        If intValuePay > 0 Then
                            '給付額が設定されている場合は不許可
                            Return False
                        End If
                    End If
                Next
                '全て使用可
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    '************************************************************************************************
    '参照専用状態かの判定処理
    '************************************************************************************************
    Private ReadOnly Property isViewReadOnly() As Boolean
        Get
            ' View-only covers Shown_ShowOnly and every state whose numeric value is 1 or less.
            If mFormState = FormState.Shown_ShowOnly Then
                Return True
            ElseIf mFormState <= 1 Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    '************************************************************************************************
    '個人特定処理
    '************************************************************************************************
    Private Function pickOutPerson(ByRef strSqlCondition As String, ByRef strSqlOrder As String, ByRef strMessage As String, _
                                   ByRef pNationality As Integer, ByRef pPersonNo As Long) As Boolean
        ' Opens the picker modally; its result comes back through its Tag.
        Dim frmPick As New frm名簿データ参照(strSqlCondition, strSqlOrder, strMessage)
        frmPick.ShowDialog(Me)
        ' A Tag of Nothing means nothing was picked, and the ByRef outputs are left untouched.
        Dim bolRet As Boolean = frmPick.Tag IsNot Nothing
        If bolRet Then
            Try
                ' Tag is expected to be an Object() holding a Long person number at index 0 and an
                ' Integer nationality at index 1. Any other shape throws and is treated as no
                ' pick.
                Dim aryKey() As Object = DirectCast(frmPick.Tag, Object())
                pNationality = DirectCast(aryKey(1), Integer)
                pPersonNo = DirectCast(aryKey(0), Long)
                ' Rejects a pick whose key parts are the MinValue "no value" sentinels.
                bolRet = (pPersonNo <> Long.MinValue) And (pNationality <> Integer.MinValue)
            Catch oExcept As Exception
                bolRet = False
            End Try
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        frmPick.Dispose() : frmPick = Nothing
        Return bolRet
    End Function

    '************************************************************************************************
    '定額給付区分候補設定処理
    '************************************************************************************************
    Private Sub setFixedKindItemSelect(ByVal bolReadOnly As Boolean)
        ' Integer.MinValue tells the overload to count cltAddItem's checked items itself.
        setFixedKindItemSelect(bolReadOnly, Integer.MinValue)
    End Sub

    Private Sub setFixedKindItemSelect(ByVal bolReadOnly As Boolean, ByVal intCheckdCount As Integer)
        ' The full list is shown when the system mode is not 0 or when the view is read-only;
        ' filtering applies only to editable mode 0.
        Dim bolShowAll As Boolean = gSystemMode <> 0 Or bolReadOnly
        ' Skips the rebind when the full list is already bound, so the current selection is not
        ' disturbed.
        If bolShowAll AndAlso cmbFixedKind.DataSource Is mFixdKindDataSource Then Return
        Dim aryitemChecked As ComboItemAttribute = Nothing
        ' The selection is captured before DataSource is cleared, because clearing drops it.
        If cmbFixedKind.SelectedItem IsNot Nothing Then aryitemChecked = DirectCast(cmbFixedKind.SelectedItem, ComboItemAttribute)

        Dim aryItemFiltered As ArrayList
        cmbFixedKind.SelectedIndex = -1
        cmbFixedKind.DataSource = Nothing
        If bolShowAll Then
            cmbFixedKind.DataSource = mFixdKindDataSource
        Else
            If intCheckdCount < 0 Then
                intCheckdCount = cltAddItem.CheckedItems.Count
            End If
            ' Starts the range inverted so the first positive Value sets both ends. Values of 0 or
            ' below are ignored.
            Dim intStandardMin As Integer = Integer.MaxValue
            Dim intStandardMax As Integer = Integer.MinValue
            For intIndex As Integer = 0 To mFixdKindDataSource.Count - 1
                Dim intStandard As Integer = DirectCast(mFixdKindDataSource(intIndex), ComboItemAttribute).Value
                If intStandard > 0 Then
                    intStandardMin = Math.Min(intStandardMin, intStandard)
                    intStandardMax = Math.Max(intStandardMax, intStandard)
                End If
            Next
            ' Any checked additional item means only above-minimum standards qualify; none checked
            ' means only the minimum does.
            Dim bolStandardChecked As Boolean = intCheckdCount > 0
            Dim bolIsOver As Boolean = False
            If aryitemChecked IsNot Nothing AndAlso aryitemChecked.Value > 0 Then
                bolIsOver = aryitemChecked.Value > intStandardMin
            End If
            aryItemFiltered = New ArrayList
            For intIndex As Integer = 0 To mFixdKindDataSource.Count - 1
                Dim itemTarget As ComboItemAttribute = DirectCast(mFixdKindDataSource(intIndex), ComboItemAttribute)
                ' When every positive Value is the same, nothing is filtered. When there are no
                ' positive Values at all, min stays at MaxValue and every item passes through the
                ' Value <= 0 branch below.
                If intStandardMin = intStandardMax Then
                    aryItemFiltered.Add(itemTarget)
                Else
                    If itemTarget.Value <= 0 Then
                        '0以下（経由なし）は常に可能
                        aryItemFiltered.Add(itemTarget)
                    Else
                        ' Example with Values 0, 1000 and 1500: the minimum is 1000. With two
                        ' items checked, the list keeps 0 and 1500; with none checked, it keeps 0
                        ' and 1000.
                        Dim bolTargetIsOver As Boolean = itemTarget.Value > intStandardMin
                        If bolStandardChecked = bolTargetIsOver Then
                            aryItemFiltered.Add(itemTarget)
                            If aryitemChecked IsNot Nothing AndAlso aryitemChecked.Value > 0 Then
                                ' If the remembered positive selection sits on the side now
                                ' excluded, it moves to the first kept entry on the allowed side.
                                ' In the example, a selected 1000 becomes 1500 once items are
                                ' checked.
                                If bolIsOver <> bolTargetIsOver Then
                                    aryitemChecked = itemTarget
                                    bolIsOver = bolTargetIsOver
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            cmbFixedKind.DataSource = aryItemFiltered
        End If
        cmbFixedKind.DisplayMember = "Display"
        cmbFixedKind.ValueMember = "Code"
        If aryitemChecked IsNot Nothing Then
            ' Reapplies the remembered or substituted item after rebinding, because setting
            ' DataSource resets the selection.
            cmbFixedKind.SelectedItem = aryitemChecked
        End If
    End Sub

    '************************************************************************************************
    '関係名を取得する処理
    '************************************************************************************************
    Private Function getRelationName(ByRef strCode As String) As String
        ' Returns empty for an empty code or before initializeSelectItems has loaded the relation
        ' list.
        If String.IsNullOrEmpty(strCode) OrElse mRelationDataSource Is Nothing OrElse mRelationDataSource.Count < 1 Then Return String.Empty
        Dim strRelationTitle As String = String.Empty
        Dim iStart As Integer = 0
        Dim bolCont As Boolean = True
        ' Parses the code greedily from left to right. At each position, the first entry in list
        ' order whose code matches there is consumed, and its Text is appended, joined with "の".
        ' With entries "1"→A and "2"→B, code "12" gives "AのB". Parsing stops at the first position
        ' with no match, and the rest is dropped.
        Do While iStart < strCode.Length And bolCont
            bolCont = False
            For intIndex As Integer = 0 To mRelationDataSource.Count - 1
                Dim objItem As ComboItemAttribute = DirectCast(mRelationDataSource(intIndex), ComboItemAttribute)
                Dim intLen As Integer = objItem.Code.Length
                ' Zero-length codes are skipped; otherwise iStart would never advance and the loop
                ' would not end.
                If intLen > 0 AndAlso iStart + intLen <= strCode.Length AndAlso strCode.Substring(iStart, intLen).Equals(objItem.Code) Then
                    If Not String.IsNullOrEmpty(strRelationTitle) Then
                        strRelationTitle &= "の"
                    End If
                    strRelationTitle &= objItem.Text
                    iStart += intLen
                    bolCont = True
                    Exit For
                End If
            Next
        Loop
        Return strRelationTitle
    End Function

    '************************************************************************************************
    '該当データのメッセージ設定
    '************************************************************************************************
    Private Sub setStateView(ByRef intFormState As FormState)
        ' Stored first because isViewReadOnly, isUsableActionDelete and the branches below all
        ' read mFormState.
        mFormState = intFormState
        '背景色設定
        Dim bakColor As Color = Color.Transparent
        Dim strTitle As String = FORM_TITLE_BASE
        Select Case mFormState
            Case FormState.Shown_Modify
                strTitle &= "(更新)"
                bakColor = COLOR_MODIFY
                lblActionMode.Text = "更 新"
                lblActionMode.BackColor = bakColor
                lblActionMode.Visible = True
            Case FormState.Shown_ShowOnly
                strTitle &= "(参照)"
                bakColor = COLOR_SHOWONLY
                lblActionMode.Text = "参 照"
                lblActionMode.BackColor = bakColor
                lblActionMode.Visible = True
            Case Else
                bakColor = COLOR_NORMAL
                lblActionMode.Visible = False
        End Select
        Me.Text = strTitle
        pnlPersonKey.BackColor = bakColor
        pnlProvisionFixed.BackColor = bakColor
        pnlProvisionChild.BackColor = bakColor
        pnlCondition.BackColor = bakColor
        pnlNowAddress.BackColor = bakColor
        pnlForeigner.BackColor = bakColor
        pnlRegistrant.BackColor = bakColor
        pnlMoveAddress.BackColor = bakColor
        pnlSendAddress.BackColor = bakColor
        pnlAddItem.BackColor = bakColor
        pnlModify.BackColor = bakColor

        'コントロールのロック制御
        Dim isReadOnly As Boolean = isViewReadOnly
        ' The key panel follows the view-only rule. In modify mode, the nationality, person
        ' number, barcode and family code are also locked so the key of the record being updated
        ' stays fixed.
        SetReadOnlyOnContainer(pnlPersonKey, isReadOnly)
        If Not isReadOnly Then
            Select Case mFormState
                Case FormState.Shown_Modify
                    SetReadOnlyForRadioButton(rdoNationality0, True)
                    SetReadOnlyForRadioButton(rdoNationality1, True)
                    SetReadOnlyForTextBox(txtPersonNo, True)
                    SetReadOnlyForTextBox(txtBarcode, True)
                    SetReadOnlyForTextBox(txtFamilyCode, True)
            End Select
        End If
        ' The remaining panels use a separate threshold: every state of 4 or below is read-only.
        ' This is also the flag passed to setFixedKindItemSelect.
        isReadOnly = mFormState <= 4
        SetReadOnlyOnContainer(pnlProvisionFixed, isReadOnly)
        SetReadOnlyOnContainer(pnlProvisionChild, isReadOnly)
        SetReadOnlyOnContainer(pnlCondition, isReadOnly)
        SetReadOnlyOnContainer(pnlNowAddress, isReadOnly)
        SetReadOnlyOnContainer(pnlForeigner, isReadOnly)
        SetReadOnlyOnContainer(pnlRegistrant, isReadOnly)
        SetReadOnlyOnContainer(pnlMoveAddress, isReadOnly)
        SetReadOnlyOnContainer(pnlSendAddress, isReadOnly)
        SetReadOnlyOnContainer(pnlAddItem, isReadOnly)
        SetReadOnlyOnContainer(pnlModify, isReadOnly)
        If Not isReadOnly Then
            ' Even when editable, each pay-kind combo is locked when column 1 of its mode row (0
            ' for fixed, 1 for child) is False.
            If DirectCast(mInfo(0, 1), Boolean) = False Then SetReadOnlyForComboBox(cmbFixedKind, True)
            If DirectCast(mInfo(1, 1), Boolean) = False Then SetReadOnlyForComboBox(cmbChildKind, True)
            If IsMoveCodeLock Then
                ' When IsMoveCodeLock is set, the two reason combos are locked and given the
                ' stored codes mData(20) and mData(24).
                SetReadOnlyForComboBox(cmbStayStart, True, DirectCast(mData(20), String))
                SetReadOnlyForComboBox(cmbDelete, True, DirectCast(mData(24), String))
            End If
        End If

        '検索ボタンのロック制御
        Select Case mFormState
            ' The Case Is tests run top down: 4 and above means a search has run, 2 and 3 means
            ' waiting for a search, and anything lower disables all three buttons.
            Case Is >= 4
                btnSearch.Enabled = False
                btnSearchAgain.Enabled = True
                btnClear.Enabled = True
            Case Is >= 2
                btnSearch.Enabled = True
                btnSearchAgain.Enabled = False
                btnClear.Enabled = True
            Case Else
                btnSearch.Enabled = False
                btnSearchAgain.Enabled = False
                btnClear.Enabled = False
        End Select

        ' Runs after locking so the fixed-kind filter sees the final read-only flag for the data
        ' panels.
        setFixedKindItemSelect(isReadOnly)

        '実行ボタンの制御
        Select Case mFormState
            Case FormState.Shown_Modify
                btnActionUpdate.Text = "更新"
                btnActionUpdate.Visible = True
                btnActionUpdate.Enabled = True
                ' Evaluated once, and the result is used for both visibility and enabled state.
                Dim bolCanDelete As Boolean = isUsableActionDelete
                btnActionDelete.Visible = bolCanDelete
                btnActionDelete.Enabled = bolCanDelete
            Case FormState.SearchWait_Modify
                btnActionUpdate.Text = "更新"
                btnActionUpdate.Visible = True
                btnActionUpdate.Enabled = False
                btnActionDelete.Visible = False
                btnActionDelete.Enabled = False
            Case Else
                btnActionUpdate.Visible = False
                btnActionUpdate.Enabled = False
                btnActionDelete.Visible = False
                btnActionDelete.Enabled = False
        End Select
    End Sub

    '************************************************************************************************
    '実行時の確認を行う処理
    '************************************************************************************************
    Private Function showAskMessage(ByRef strMessage As String, ByRef strActionName As String) As Boolean
        ' Button2 (No) is the default, so pressing Enter does not confirm.
        Return MessageBox.Show(strMessage & vbCrLf & vbCrLf & "処理を実行しますか？", "実行確認(" & strActionName & ")", MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes
    End Function

    '************************************************************************************************
    '個別更新処理:更新処理関連
    '************************************************************************************************
    '************************************************************************************************
    '変更登録処理
    '************************************************************************************************
    Private Function updateDB() As Boolean
        '事前チェック
        If mFormState <> FormState.Shown_Modify Then Return False
        ' getInputData returns Nothing for input it rejects, and the update stops without a
        ' message here.
        Dim aryInput() As Object = getInputData()
        If aryInput Is Nothing Then Return False
        '支払額確認
        Dim bolShowValueAsk As Boolean = False
        ' Only the current mode's mInfo row is checked. If that row is active, the pay amount
        ' (index 40 for mode 0, 46 for mode 1) is compared between the loaded and entered data. An
        ' active row in any other mode aborts the update.
        If DirectCast(mInfo(gSystemMode, 0), Boolean) Then
            '支払い関連項目に関して
            Select Case gSystemMode
                Case 0
                    '定額給付金支払予定額
                    If DirectCast(mData(40), Integer) <> DirectCast(aryInput(40), Integer) Then bolShowValueAsk = True
                Case 1
                    If DirectCast(mData(46), Integer) <> DirectCast(aryInput(46), Integer) Then bolShowValueAsk = True
                Case Else
                    Return False
            End Select
            If bolShowValueAsk Then
                ' A changed amount is allowed only when column 1 is True. Column 2 True
                ' additionally requires confirmation; column 1 False shows an error instead.
                If DirectCast(mInfo(gSystemMode, 1), Boolean) Then
                    If DirectCast(mInfo(gSystemMode, 2), Boolean) Then
                        If Not showAskMessage("受付済みの申請の給付額が変更されます。", btnActionUpdate.Text) Then Return False
                    End If
                Else
                    ShowErrorMessageInput("給付額を変更することはできません。") : Return False
                End If
            End If
        End If

        ' No Return sits between here and the restore below, so the form is re-enabled on both
        ' success and failure.
        Me.Enabled = False : Me.Cursor = Cursors.WaitCursor : Me.SuspendLayout()
        '変更履歴準備
        gobjHistory.BatchTargetClear()
        '更新処理
        Dim bolSuccessful As Boolean = gobjDB.DbBeginTrans()
        If Not bolSuccessful Then
            ShowErrorMessageDB(btnActionUpdate.Text & "準備中にエラーが発生しました。", gobjDB.エラー内容)
        End If
        '更新処理準備
        Dim aryInputInfo(,) As Object = Nothing
        ' Each later step runs only if everything before it succeeded, so the first failure skips
        ' the rest and falls through to the rollback.
        If bolSuccessful Then aryInputInfo = updateDB_GetInputInfo(aryInput) : bolSuccessful = aryInputInfo IsNot Nothing
        '個人情報更新
        If bolSuccessful Then bolSuccessful = updateDB_ActionPerson(aryInput)
        '給付情報更新
        If bolSuccessful Then bolSuccessful = updateProvisionDB(aryInputInfo)
        '変更履歴設定
        If bolSuccessful Then
            bolSuccessful = gobjHistory.BatchInsertHistory()
            If Not bolSuccessful Then ShowErrorMessageDB("処理履歴の登録中にエラーが発生しました。", gobjHistory.ErrorMessage)
        End If
        '更新処理コミット
        If bolSuccessful Then
            bolSuccessful = gobjDB.DbCommitTrans()
            If Not bolSuccessful Then
                ShowErrorMessageDB(btnActionUpdate.Text & "設定中にエラーが発生しました。", gobjDB.エラー内容)
            End If
        End If
        ' Rolls back after any failed step, including a failed DbBeginTrans.
        If Not bolSuccessful Then gobjDB.DbRollbackTrans()

        '終了
        Me.Enabled = True : Me.Cursor = Cursors.Default : Me.ResumeLayout()
        If bolSuccessful Then ShowInformationMessage("個人データを" & btnActionUpdate.Text & _
                                                    "しました。", Me.Text)
        Return bolSuccessful
    End Function

    '************************************************************************************************
    '設定処理更新の為のInput情報を返す処理
    '************************************************************************************************
    Private Function updateDB_GetInputInfo(ByRef objSetData() As Object) As Object(,)
        ' Copies mInfo into a table with fifteen columns (0–14); mInfo rows are read into these
        ' slots.
        Dim aryInputInfo(mInfo.GetLength(0) - 1, 14) As Object
        '詳細情報を設定
        For intIndex As Integer = 0 To mInfo.GetLength(0) - 1
            For intIndex2 As Integer = 0 To mInfo.GetLength(1) - 1
                aryInputInfo(intIndex, intIndex2) = mInfo(intIndex, intIndex2)
            Next
            ' For active rows keyed to the loaded person, columns 3 and 4 take the person number
            ' and nationality from the input.
            If DirectCast(mInfo(intIndex, 0), Boolean) Then
                Dim lngKey As Long = DirectCast(mData(0), Long)
                If DirectCast(mInfo(intIndex, 3), Long) = lngKey Then
                    aryInputInfo(intIndex, 3) = DirectCast(objSetData(0), Long)
                    aryInputInfo(intIndex, 4) = DirectCast(objSetData(1), Integer)
                End If
                If intIndex = gSystemMode Then
                    ' Columns 12–14 hold parallel arrays. They are array references shared with
                    ' mInfo, so the writes below also change mInfo's arrays.
                    Dim aryStandardCode As Long() = DirectCast(mInfo(intIndex, 12), Long())
                    Dim aryFaruTerm As Integer() = DirectCast(mInfo(intIndex, 13), Integer())
                    Dim aryHitCurrent As Boolean() = DirectCast(mInfo(intIndex, 14), Boolean())
                    For intIndex2 As Integer = 0 To aryStandardCode.Length - 1
                        ' Finds the loaded person's slot and replaces its amount (input 40 or 46)
                        ' and its flag (True when input 42 or 47 equals "1").
                        If aryStandardCode(intIndex2) = lngKey Then
                            Select Case gSystemMode
                                Case 0
                                    aryFaruTerm(intIndex2) = DirectCast(objSetData(40), Integer)
                                    aryHitCurrent(intIndex2) = DirectCast(objSetData(42), String) = "1"
                                Case 1
                                    aryFaruTerm(intIndex2) = DirectCast(objSetData(46), Integer)
                                    aryHitCurrent(intIndex2) = DirectCast(objSetData(47), String) = "1"
                            End Select
                            Exit For
                        End If
                    Next
                    ' Recomputes this mode's total pay (column 7) and target count (column 6) from
                    ' the updated arrays, using column 11's value.
                    aryInputInfo(intIndex, 7) = GetValuePaySum(DirectCast(mInfo(gSystemMode, 11), Integer), aryFaruTerm, aryHitCurrent)
                    aryInputInfo(intIndex, 6) = GetValueTargetCount(DirectCast(mInfo(gSystemMode, 11), Integer), aryFaruTerm)
                End If
            End If
        Next
        Return aryInputInfo
    End Function

    '************************************************************************************************
    '個人情報更新処理
    '************************************************************************************************
    Private Function updateDB_ActionPerson(ByRef objSetData() As Object) As Boolean
        Dim strSql As String
        '個人更新データ取得処理呼び出し
        Dim hashTableTarget As Hashtable = getFieldValuesPerson(objSetData, False, False)
        'Sql値群の生成
        Dim strSqlValue As String = Nothing
        ' Hashtable order is unspecified, which is harmless because SET assignments are
        ' independent of order.
        For Each strColumnName As String In hashTableTarget.Keys
            Dim strTarget As String = "[" & strColumnName & "]"
            Dim strSqlValueTarget As String = DirectCast(hashTableTarget(strColumnName), String)
            If String.IsNullOrEmpty(strSqlValue) Then
                strSqlValue = strTarget & "=" & strSqlValueTarget
            Else
                strSqlValue &= "," & strTarget & "=" & strSqlValueTarget
            End If
        Next
        '個人データ更新
        strSql = "UPDATE " & TableRecipient("個人情報") & " SET " & strSqlValue
        ' The WHERE clause uses the loaded key from mData, not the input, so the original row is
        ' found even if SET changes key columns.
        strSql &= " WHERE [個人番号]=" & getSqlValue(mData(0))
        strSql &= " AND [国籍区分]=" & getSqlValue(mData(1)) & ";"
        Dim bolRet As Boolean = gobjDB.DbExecute(strSql, 60)
        If Not bolRet Then ShowErrorMessageDB("個人情報の更新中にエラーが発生しました。", gobjDB.エラー内容)
        If bolRet Then
            ' Queues the person for history under the original key; the row is written later by
            ' BatchInsertHistory inside the same transaction.
            bolRet = gobjHistory.BatchTargetSavePerson(CLng(mData(0)), CInt(mData(1)), HistoryAction.UPDATE)
            If Not bolRet Then ShowErrorMessageDB("個人情報の更新中にエラーが発生しました。", gobjHistory.ErrorMessage)
        End If
        Return bolRet
    End Function
End Class
