' Turns the person-edit form's controls into data for one resident record. getInputData starts
' from a copy of the 74 values in mData and overwrites slots with validated control contents. It
' checks fields in a fixed order; at the first bad field it shows a message, focuses that control
' and returns Nothing. The small getInputData_ helpers follow the same contract.
' getFieldValuesPerson then maps slots of such an array to column names, each value passed through
' getSqlValue, adding mode-dependent columns and a derived plain-kana name.
Imports System.ComponentModel
Imports GrapeCity.Win.BaseGrid
Imports GrapeCity.Win.BaseGrid.Library

Partial Public Class frm名簿データ個別更新
    Inherits frm名簿データ個別更新ベース

#Region "メソッド(コントロールコントロールチェック)"

#End Region

#Region "メソッド(テーブル)"

#Region "人 (20210318)"
    ''' <summary>
    ''' Builds a Hashtable keyed by column name from an array laid out as getInputData produces it.
    ''' Some columns are added only under certain flags or modes, so the keys present depend on
    ''' isInsert, isFormatDecline, IsMoveCodeLock and gSystemMode. None of the ByRef arguments are
    ''' modified.
    ''' </summary>
    Private Function getFieldValuesPerson(ByRef objSetData() As Object, ByRef isInsert As Boolean, ByRef isFormatDecline As Boolean) As Hashtable
        Dim htReturn As Hashtable = New Hashtable

        ' Person number and nationality are written only for an insert, so on an update these two
        ' columns are not part of the returned set.
        If isInsert Then
            htReturn("個人番号") = getSqlValue(objSetData(0))
            htReturn("国籍区分") = getSqlValue(objSetData(1))
        End If

        htReturn("世帯コード") = getSqlValue(objSetData(2))
        htReturn("漢字氏名") = getSqlValue(objSetData(3))
        htReturn("カナ氏名") = getSqlValue(objSetData(4))
        htReturn("性別") = getSqlValue(objSetData(5))
        htReturn("生年月日") = getSqlValue(objSetData(6), True)
        htReturn("続柄コード") = getSqlValue(objSetData(7))
        htReturn("続柄名") = getSqlValue(objSetData(8))
        htReturn("現住所自治体コード") = getSqlValue(objSetData(9))
        htReturn("現住所住所コード") = getSqlValue(objSetData(10))
        htReturn("現住所郵便番号") = getSqlValue(objSetData(11))
        htReturn("現住所１") = getSqlValue(objSetData(12))
        htReturn("現住所２") = getSqlValue(objSetData(13))
        htReturn("電話番号") = getSqlValue(objSetData(14))
        ' When IsMoveCodeLock is set, the two reason-code columns are left out entirely, not
        ' written as empty values.
        If Not IsMoveCodeLock Then
            '事由項目で個人情報設定 20140204
            htReturn("住定事由コード") = getSqlValue(objSetData(19))
            htReturn("消除事由コード") = getSqlValue(objSetData(23))
        End If
        htReturn("住民日") = getSqlValue(objSetData(15), True)
        htReturn("住民届出日") = getSqlValue(objSetData(16), True)
        htReturn("住定日") = getSqlValue(objSetData(17), True)
        htReturn("住定届出日") = getSqlValue(objSetData(18), True)
        htReturn("消除日") = getSqlValue(objSetData(21), True)
        htReturn("消除届出日") = getSqlValue(objSetData(22), True)
        htReturn("異動先自治体コード") = getSqlValue(objSetData(25))
        htReturn("異動先住所コード") = getSqlValue(objSetData(26))
        htReturn("異動先郵便番号") = getSqlValue(objSetData(27))
        htReturn("異動先住所１") = getSqlValue(objSetData(28))
        htReturn("異動先住所２") = getSqlValue(objSetData(29))
        htReturn("送付先自治体コード") = getSqlValue(objSetData(30))
        htReturn("送付先住所コード") = getSqlValue(objSetData(31))
        htReturn("送付先郵便番号") = getSqlValue(objSetData(32))
        htReturn("送付先住所１") = getSqlValue(objSetData(33))
        htReturn("送付先住所２") = getSqlValue(objSetData(34))
        htReturn("通称名漢字") = getSqlValue(objSetData(35))
        htReturn("在留資格") = getSqlValue(objSetData(36))
        htReturn("在留始期") = getSqlValue(objSetData(37))
        htReturn("在留終期") = getSqlValue(objSetData(38))
        ' Which benefit columns appear depends on gSystemMode. In any other mode, none of slots
        ' 39, 41, 44, 45 or 49 are sent.
        Select Case gSystemMode
            Case enuSystemMode.smTeigakuKyufu
                htReturn("定額給付額区分") = getSqlValue(objSetData(39))
                htReturn("定額給付リスト区分") = getSqlValue(objSetData(41))
                htReturn("バーコード") = getSqlValue(objSetData(44))
            Case enuSystemMode.smShikakuKakunin
                htReturn("子育て給付金フラグ") = getSqlValue(objSetData(45))
                htReturn("子育てバーコード") = getSqlValue(objSetData(49))
        End Select
        htReturn("成年被後見人フラグ") = getSqlValue(objSetData(50))
        htReturn("ＤＶフラグ") = getSqlValue(objSetData(51))
        ' Slots 55 to 69 hold the "1"/"0" flags that getInputData sets from the checked list, in
        ' order, so slot 54+n feeds 加算項目n.
        htReturn("加算項目０１") = getSqlValue(objSetData(55))
        htReturn("加算項目０２") = getSqlValue(objSetData(56))
        htReturn("加算項目０３") = getSqlValue(objSetData(57))
        htReturn("加算項目０４") = getSqlValue(objSetData(58))
        htReturn("加算項目０５") = getSqlValue(objSetData(59))
        htReturn("加算項目０６") = getSqlValue(objSetData(60))
        htReturn("加算項目０７") = getSqlValue(objSetData(61))
        htReturn("加算項目０８") = getSqlValue(objSetData(62))
        htReturn("加算項目０９") = getSqlValue(objSetData(63))
        htReturn("加算項目１０") = getSqlValue(objSetData(64))
        htReturn("加算項目１１") = getSqlValue(objSetData(65))
        htReturn("加算項目１２") = getSqlValue(objSetData(66))
        htReturn("加算項目１３") = getSqlValue(objSetData(67))
        htReturn("加算項目１４") = getSqlValue(objSetData(68))
        htReturn("加算項目１５") = getSqlValue(objSetData(69))
        htReturn("修正日") = getSqlValue(objSetData(52), True)
        htReturn("修正理由") = getSqlValue(objSetData(53))
        ' For an insert, or when isFormatDecline is True, the decline and refund columns of the
        ' current mode are reset. The literal text "NULL" is stored rather than a getSqlValue
        ' result.
        If isInsert Or isFormatDecline Then
            Select Case gSystemMode
                Case enuSystemMode.smTeigakuKyufu
                    htReturn("定額給付辞退フラグ") = "NULL"
                    htReturn("定額給付辞退日") = "NULL"
                    htReturn("臨時給付返金フラグ") = "NULL"
                    htReturn("臨時給付返金日") = "NULL"
                Case enuSystemMode.smShikakuKakunin
                    htReturn("子育て給付辞退フラグ") = "NULL"
                    htReturn("子育て給付辞退日") = "NULL"
                    htReturn("子育て給付返金フラグ") = "NULL"
                    htReturn("子育て給付返金日") = "NULL"
            End Select
        End If
        ' The value is stored as the quoted text '1' (with its quotes), not passed through
        ' getSqlValue.
        If isInsert Then
            htReturn("補正登録フラグ") = "'1'"
        End If

        ' Derives 清音カナ氏名 from the half-width kana name in slot 4. It removes the voiced and
        ' semi-voiced marks and turns small kana into full-size ones. For example, "ｶﾞｯｺｳ" becomes
        ' "ｶﾂｺｳ".
        Dim strName As String = CStr(objSetData(4))
        strName = strName.Replace("ﾞ", String.Empty)
        strName = strName.Replace("ﾟ", String.Empty)
        ' Each of these is a single-character replacement. ｬ, ｭ and ｮ map to ﾔ, ﾕ and ﾖ, and ｯ
        ' maps to ﾂ.
        strName = strName.Replace("ｧ"c, "ｱ"c)
        strName = strName.Replace("ｨ"c, "ｲ"c)
        strName = strName.Replace("ｩ"c, "ｳ"c)
        strName = strName.Replace("ｪ"c, "ｴ"c)
        strName = strName.Replace("ｫ"c, "ｵ"c)
        strName = strName.Replace("ｬ"c, "ﾔ"c)
        strName = strName.Replace("ｭ"c, "ﾕ"c)
        strName = strName.Replace("ｮ"c, "ﾖ"c)
        strName = strName.Replace("ｯ"c, "ﾂ"c)
        htReturn("清音カナ氏名") = getSqlValue(strName)

        Return htReturn
    End Function

#End Region

#End Region

#Region "メソッド(その他)"

    ''' <summary>
    ''' Returns Nothing on the first validation failure, after showing the message and moving focus.
    ''' Callers must treat Nothing as "do not save". Slots without a matching control (such as 20,
    ''' 24 and 42 and up, apart from those set below) keep their mData values.
    ''' </summary>
    Private Function getInputData() As Object()

        ' The array has 74 elements, indices 0 to 73, matching the range copied from mData.
        Dim objResult(73) As Object
        For i As Integer = 0 To 73
            objResult(i) = mData(i)
        Next

        If rdoNationality0.Checked Then
            '外国人
            objResult(1) = 0
        ElseIf rdoNationality1.Checked Then
            '日本人
            objResult(1) = 1
        Else
            ' Neither radio button is checked, so nationality has no value and processing stops
            ' here.
            ShowErrorMessageInput(lblH_Nationality.Text & "を指定してください。")
            If rdoNationality0.CanFocus Then
                rdoNationality0.Focus()
            End If
            Return Nothing
        End If

        Dim strText As String = txtPersonNo.Text.Trim()
        ' Long.MinValue marks "no valid number". Both the empty branch and the parse-failure
        ' branch leave it in place, so a single check below handles both.
        Dim lngResult As Long = Long.MinValue
        If String.IsNullOrEmpty(strText) Then
            '未入力
            ShowErrorMessageInput(lblH_PersonNo.Text & "を入力してください。")
        Else
            '数値に変換できるか
            If Long.TryParse(strText, lngResult) Then
                objResult(0) = lngResult
            Else
                ShowErrorMessageInput(lblH_PersonNo.Text & "に数値として使用できない値が入力されています。")
                lngResult = Long.MinValue
            End If
        End If
        If lngResult = Long.MinValue Then
            If txtPersonNo.CanFocus Then
                txtPersonNo.Focus()
            End If
            Return Nothing
        End If

        ' A non-empty barcode goes to slot 44 or 49 depending on the mode. In other modes it is
        ' accepted but not stored.
        strText = txtBarcode.Text.Trim()
        If Not String.IsNullOrEmpty(strText) Then
            '補正者が入力していたらセット 20190910
            Select Case gSystemMode
                Case enuSystemMode.smTeigakuKyufu
                    objResult(44) = strText
                Case enuSystemMode.smShikakuKakunin
                    objResult(49) = strText
            End Select
        Else
            ' An empty barcode is an error only while the box is editable. A read-only empty box
            ' passes and keeps the slot's mData value.
            If Not txtBarcode.ReadOnly Then
                ShowErrorMessageInput(lblH_Barcode.Text & "に値が設定されていません。")
                If txtBarcode.CanFocus Then
                    txtBarcode.Focus()
                End If
                Return Nothing
            End If
        End If

        ' The kana name is converted to half-width katakana before the emptiness check, so "やまだ"
        ' is stored as "ﾔﾏﾀﾞ". getFieldValuesPerson later reduces that value to "ﾔﾏﾀ" for 清音カナ氏名.
        strText = StrConv(txtPersonNameKana.Text, VbStrConv.Narrow Or VbStrConv.Katakana).Trim()
        If Not String.IsNullOrEmpty(strText) Then
            objResult(4) = strText
        Else
            ShowErrorMessageInput(lblH_PersonNameKana.Text & "を入力してください。")
            If txtPersonNameKana.CanFocus Then
                txtPersonNameKana.Focus()
            End If
            Return Nothing
        End If

        strText = txtPersonName.Text.Trim()
        If Not String.IsNullOrEmpty(strText) Then
            objResult(3) = strText
        Else
            ShowErrorMessageInput(lblH_PersonName.Text & "を入力してください。")
            If txtPersonName.CanFocus Then
                txtPersonName.Focus()
            End If
            Return Nothing
        End If

        ' Uses the same Long.MinValue sentinel pattern as the person number, reset before reuse.
        strText = txtFamilyCode.Text.Trim()
        lngResult = Long.MinValue
        If String.IsNullOrEmpty(strText) Then
            '未入力
            ShowErrorMessageInput(lblH_FamilyCode.Text & "に値が設定されていません。")
        Else
            '数値に変換できるか
            If Long.TryParse(strText, lngResult) Then
                objResult(2) = lngResult
            Else
                ShowErrorMessageInput(lblH_FamilyCode.Text & "に数値として使用できない値が設定されています。")
                lngResult = Long.MinValue
            End If
        End If
        If lngResult = Long.MinValue Then
            If txtFamilyCode.CanFocus Then
                txtFamilyCode.Focus()
            End If
            Return Nothing
        End If

        strText = txtPersonBD.Text.Trim()
        ' The birth date uses Date.MinValue as its sentinel. Slot 6 is written only when
        ' C日付.TryParse succeeds.
        Dim dteResult As Date = Date.MinValue
        If String.IsNullOrEmpty(strText) Then
            '未入力
            ShowErrorMessageInput(btnC_PersonBD.Text.Trim() & "に値が設定されていません。")
        Else
            '日付に変換できるか
            If C日付.TryParse(strText, dteResult) Then
                objResult(6) = dteResult
            Else
                ShowErrorMessageInput(btnC_PersonBD.Text.Trim() & "に日付として使用できない値が設定されています。")
            End If
        End If
        ' Nothing for a Date equals Date.MinValue, so this check catches both an empty box and an
        ' unparsable date.
        If dteResult = Nothing Then
            '未入力またはエラーの場合
            If txtPersonBD.CanFocus Then
                txtPersonBD.Focus()
            End If
            Return Nothing
        End If

        ' The sex value is the Code of the selected ComboItemAttribute. An item with an empty Code
        ' counts as not selected.
        strText = (DirectCast(cmbPersonSex.SelectedItem, ComboItemAttribute)).Code
        If Not String.IsNullOrEmpty(strText) Then
            objResult(5) = strText
        Else
            ShowErrorMessageInput(lblH_PersonSex.Text & "を選択してください。")
            If cmbPersonSex.CanFocus Then
                cmbPersonSex.Focus()
            End If
            Return Nothing
        End If

        strText = txtRelation.Text.Trim()
        '世帯コードの入力誤りなければ続柄のチェック
        If Not String.IsNullOrEmpty(strText) Then
            '続柄が表示されていること(一致するコードであること)
            If String.IsNullOrEmpty(lblRelationName.Text) Then
                ' An unknown relation code can still be saved if the user confirms in the prompt.
                ' In that case slot 8 receives the empty label text.
                If Not showAskMessage("入力されたコードに一致する続柄が登録されていません。", btnActionUpdate.Text) Then
                    If txtRelation.CanFocus Then
                        txtRelation.Focus()
                    End If
                    Return Nothing
                End If
            End If
            objResult(7) = strText
            objResult(8) = lblRelationName.Text
        Else
            ShowErrorMessageInput(lblH_Relation.Text & "を入力してください。")
            If txtRelation.CanFocus Then
                txtRelation.Focus()
            End If
            Return Nothing
        End If

        ' In this mode, slot 39 takes the kind code, slot 40 takes its Value, and slot 41 takes
        ' the list-kind code. Only the kind code is required to be non-empty.
        If gSystemMode = enuSystemMode.smTeigakuKyufu Then
            strText = (DirectCast(cmbFixedKind.SelectedItem, ComboItemAttribute)).Code.Trim()
            If Not String.IsNullOrEmpty(strText) Then
                objResult(39) = strText
                '定額給付額区分から定額給付額を取得
                objResult(40) = (DirectCast(cmbFixedKind.SelectedItem, ComboItemAttribute)).Value
                objResult(41) = (DirectCast(cmbFixedListKind.SelectedItem, ComboItemAttribute)).Code
            Else
                ShowErrorMessageInput(lblH_FixedKind.Text & "を選択してください。")
                If cmbFixedKind.CanFocus Then
                    cmbFixedKind.Focus()
                End If
                Return Nothing
            End If
        End If

        ' In this mode, slot 45 takes the child kind code and slot 46 takes its Value.
        If gSystemMode = enuSystemMode.smShikakuKakunin Then
            strText = (DirectCast(cmbChildKind.SelectedItem, ComboItemAttribute)).Code
            If Not String.IsNullOrEmpty(strText) Then
                objResult(45) = strText
                objResult(46) = (DirectCast(cmbChildKind.SelectedItem, ComboItemAttribute)).Value
            Else
                ShowErrorMessageInput(lblH_ChildKind.Text & "を選択してください。")
                If cmbChildKind.CanFocus Then
                    cmbChildKind.Focus()
                End If
                Return Nothing
            End If
        End If

        ' Both condition flags are stored as the strings "1" and "0", not as Booleans.
        If chkConditionDV.Checked Then
            objResult(51) = "1"
        Else
            objResult(51) = "0"
        End If

        If chkConditionUnderCare.Checked Then
            objResult(50) = "1"
        Else
            objResult(50) = "0"
        End If

        ' Each helper below returns Nothing only on invalid input. Empty input comes back as a
        ' MinValue sentinel, so Is Nothing distinguishes an error from a blank field.
        objResult(11) = getInputData_Zip(txtNowZip0, txtNowZip1)
        If objResult(11) Is Nothing Then Return Nothing
        objResult(9) = getInputData_Integer(txtNowTownCode, lblH_NowTownCode.Text)
        If objResult(9) Is Nothing Then Return Nothing
        objResult(10) = (DirectCast(cmbNowAddressCode.SelectedItem, ComboItemAttribute)).Code
        objResult(12) = txtNowAddress0.Text.Trim()
        objResult(13) = txtNowAddress1.Text.Trim()
        objResult(14) = txtNowTelNumber.Text.Trim()

        objResult(35) = txtPopularName.Text.Trim()
        objResult(36) = (DirectCast(cmbResideLicense.SelectedItem, ComboItemAttribute)).Code

        ' Optional dates pass when blank. getInputData_Date returns Date.MinValue for them and
        ' rejects only text that cannot be parsed.
        objResult(37) = getInputData_Date(txtResideStartDate, btnC_ResideStartDate.Text)
        If objResult(37) Is Nothing Then Return Nothing
        objResult(38) = getInputData_Date(txtResideEndDate, btnC_ResideEndDate.Text)
        If objResult(38) Is Nothing Then Return Nothing

        '住民日
        objResult(15) = getInputData_Date(txtRegistrantDate, btnC_RegistrantDate.Text)
        If objResult(15) Is Nothing Then Return Nothing
        '住民届出日
        objResult(16) = getInputData_Date(txtRegistrantInformDate, btnC_RegistrantInformDate.Text)
        If objResult(16) Is Nothing Then Return Nothing
        '住定日
        objResult(17) = getInputData_Date(txtStayStartDate, btnC_StayStartDate.Text)
        If objResult(17) Is Nothing Then Return Nothing
        '住定届出日
        objResult(18) = getInputData_Date(txtStayStartInformDate, btnC_StayStartInformDate.Text)
        If objResult(18) Is Nothing Then Return Nothing
        objResult(19) = (DirectCast(cmbStayStart.SelectedItem, ComboItemAttribute)).Code
        '消除日
        objResult(21) = getInputData_Date(txtDeleteDate, btnC_DeleteDate.Text)
        If objResult(21) Is Nothing Then Return Nothing
        '消除届出日
        objResult(22) = getInputData_Date(txtDeleteInformDate, btnC_DeleteInformDate.Text)
        If objResult(22) Is Nothing Then Return Nothing
        objResult(23) = (DirectCast(cmbDelete.SelectedItem, ComboItemAttribute)).Code

        objResult(27) = getInputData_Zip(txtMoveZip0, txtMoveZip1)
        If objResult(27) Is Nothing Then Return Nothing
        objResult(25) = getInputData_Integer(txtMoveTownCode, lblH_MoveTownCode.Text)
        If objResult(25) Is Nothing Then Return Nothing
        objResult(26) = (DirectCast(cmbMoveAddressCode.SelectedItem, ComboItemAttribute)).Code
        objResult(28) = txtMoveAddress0.Text.Trim()
        objResult(29) = txtMoveAddress1.Text.Trim()

        objResult(32) = getInputData_Zip(txtSendZip0, txtSendZip1)
        If objResult(32) Is Nothing Then Return Nothing
        objResult(30) = getInputData_Integer(txtSendTownCode, lblH_SendTownCode.Text)
        If objResult(30) Is Nothing Then Return Nothing
        objResult(31) = (DirectCast(cmbSendAddressCode.SelectedItem, ComboItemAttribute)).Code
        objResult(33) = txtSendAddress0.Text.Trim()
        objResult(34) = txtSendAddress1.Text.Trim()

        ' For each index n from 1 to 15, slot 54+n becomes "1" if any checked item has a Code
        ' equal to n, and "0" otherwise. For example, a checked item with Code "3" sets slot 57.
        For index As Integer = 1 To 15
            Dim listIndex As Integer = 54 + index
            objResult(listIndex) = "0"
            For j As Integer = 0 To cltAddItem.CheckedItems.Count - 1
                ' CInt is applied to each checked item's Code, so these Codes are expected to be
                ' numeric text.
                If CInt(DirectCast(cltAddItem.CheckedItems(j), ComboItemAttribute).Code) = index Then
                    objResult(listIndex) = "1"
                    Exit For
                End If
            Next
        Next

        ' The modify reason is copied without any check. Only the modify date that follows can
        ' stop the save.
        objResult(53) = (DirectCast(cmbModifyReason.SelectedItem, ComboItemAttribute)).Code
        '修正日
        objResult(52) = getInputData_Date(txtModifyDate, btnC_ModifyDate.Text)
        If objResult(52) Is Nothing Then Return Nothing

        Return objResult
    End Function

    ''' <summary>
    ''' Returns the parsed date, Date.MinValue when the box is blank, or Nothing after reporting
    ''' unparsable text and focusing the box. strName is used only to build the message.
    ''' </summary>
    Private Function getInputData_Date(ByRef txtInputDate As TextBoxDate, ByRef strName As String) As Object

        Dim dteResult As Date = Date.MinValue
        Dim strText As String = txtInputDate.Text.Trim()
        '日付に変換できるか
        If strText.Length > 0 AndAlso Not C日付.TryParse(strText, dteResult) Then
            ShowErrorMessageInput(strName & "に日付として使用できない値が設定されています。")
            If txtInputDate.CanFocus Then
                txtInputDate.Focus()
            End If
            Return Nothing
        End If
        Return dteResult
    End Function
    ''' <summary>
    ''' Same contract as getInputData_Date. It returns Integer.MinValue for a blank box, the parsed
    ''' Integer on success, and Nothing after an error message. The result is boxed, so Is Nothing
    ''' works for callers.
    ''' </summary>
    Private Function getInputData_Integer(ByRef txtInputNumber As TextBoxNumber, ByRef strName As String) As Object

        Dim lngResult As Integer = Integer.MinValue
        Dim strText As String = txtInputNumber.Text.Trim()
        '数値に変換できるか
        If strText.Length > 0 AndAlso Not Integer.TryParse(strText, lngResult) Then
            ShowErrorMessageInput(strName & "に数値として使用できない値が設定されています。")
            If txtInputNumber.CanFocus Then
                txtInputNumber.Focus()
            End If
            Return Nothing
        End If
        Return lngResult
    End Function
    ''' <summary>
    ''' Combines a 3-digit and a 4-digit postcode part into one Integer. If both parts are blank,
    ''' the result is Integer.MinValue. If only one part is filled or either length is wrong, it
    ''' reports an error and returns Nothing.
    ''' </summary>
    Private Function getInputData_Zip(ByRef txtInputZip0 As TextBoxNumber, ByRef txtInputZip1 As TextBoxNumber) As Object

        Dim lngResult As Integer = Integer.MinValue
        Dim strZip0 As String = txtInputZip0.Text.Trim()
        Dim strZip1 As String = txtInputZip1.Text.Trim()
        ' The exact-length test means PadLeft never adds zeros here. Joining the parts "060" and
        ' "0001" gives "0600001", which parses to 600001, so the leading zero is not kept.
        If strZip0.Length = 3 And strZip1.Length = 4 Then
            Dim strTmp As String = strZip0.PadLeft(3, "0"c) & strZip1.PadLeft(4, "0"c)
            If Not Integer.TryParse(strTmp, lngResult) Then
                ShowErrorMessageInput("郵便番号に数値として使用できない値が設定されています。")
                If txtInputZip0.CanFocus Then
                    txtInputZip0.Focus()
                End If
                Return Nothing
            End If
        ElseIf strZip0.Length > 0 Or strZip1.Length > 0 Then
            ' The message asks for the postcode. Focus goes to the first part if it has text,
            ' otherwise to the second.
            ShowErrorMessageInput("郵便番号を入力してください。")
            If strZip0.Length > 0 Then
                If txtInputZip0.CanFocus Then
                    txtInputZip0.Focus()
                End If
            ElseIf txtInputZip1.CanFocus Then
                txtInputZip1.Focus()
            End If
            Return Nothing
        End If
        ' Reaching this line means either a successful parse or both parts blank, which leaves the
        ' Integer.MinValue sentinel.
        Return lngResult
    End Function

#End Region

End Class
