' Loads a household's payment information into the per-kind cache mInfo and copies the cached
' person record mData onto the form's controls. doSearch_SetProvisionInfo fills mInfo in three
' phases: one row set per kind from the fixed-payment table, then each present kind's household
' members with their amounts and decline flags, then two flags derived from each kind's progress
' code. Each phase runs only if the previous one succeeded, and the Boolean result reports the
' whole chain. doSearch_Show reads mData by fixed index, leaves sentinel values blank, and selects
' combo items through doSearch_ShowSelectComboBox.
Option Strict Off
Option Explicit On
Partial Public Class frm名簿データ個別更新
    Inherits EturanKanri.frm名簿データ個別更新ベース

    '----------------------------------------------------------------------
    ' 機能　　     ： 名簿データ個別更新
    '----------------------------------------------------------------------
#Region " フィールド領域"

#End Region

#Region " doSearch - 画面上位親の応用メソッド"


#Region " doSearch -- 関連する給付情報を準備"
    ''' <summary>
    ''' 調査対象世帯と関連する給付情報のデータキャッシュを準備します。
    ''' </summary>
    Private Function doSearch_SetProvisionInfo(ByRef intFamilyCode As Long) As Boolean

#Region " 定額給付情報検索 "

        Dim strSQL As String
        Dim rsData As ADODB.Recordset
        Dim bolRet As Boolean
        ' Used both as the kind code read from each row and as the first index into mInfo, so the
        ' query must keep kind codes within the array's first dimension.
        Dim intKindCode As Integer

        ' The outer join keeps a payment row even when the representative has no matching person
        ' row, so 代表国籍区分 may be null while the rest of the row is still cached.
        strSQL = "SELECT d.*,p.[国籍区分]AS[代表国籍区分] FROM " & TableAccept("定額給付情報") & " d"
        strSQL &= " LEFT OUTER JOIN " & TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード] AND d.[代表者番号]=p.[個人番号]"

        strSQL &= " WHERE d.[種別コード]>-1"
        ' Limiting 種別コード to 0 through GetLength(0)-1 makes every returned kind code a valid row
        ' index of mInfo.
        strSQL &= " AND d.[種別コード]<" & mInfo.GetLength(0).ToString
        strSQL &= " AND d.[世帯コード]=" & intFamilyCode.ToString


        ' When a kind has several rows, later rows overwrite earlier ones in mInfo, so the row
        ' with the lowest 国籍区分 for each kind is the one kept.
        strSQL &= " ORDER BY d.[種別コード]ASC,d.[国籍区分]DESC;"

        rsData = Nothing

        bolRet = gobjDB.RsSelect(strSQL, rsData, 60)

        If bolRet = False Then
            ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
        Else
            Try
                Do Until rsData.EOF = True
                    intKindCode = GetDBInteger(rsData.Fields("種別コード").Value)

                    ' Column 0 marks the kind as present. Columns 3 to 10 hold the representative,
                    ' nationality, barcode, household size, total amount, progress code, row
                    ' nationality and household code.
                    mInfo(intKindCode, 0) = True
                    mInfo(intKindCode, 3) = GetDBLong(rsData.Fields("代表者番号").Value)
                    mInfo(intKindCode, 4) = GetDBInteger(rsData.Fields("代表国籍区分").Value)
                    mInfo(intKindCode, 5) = GetDBString(rsData.Fields("バーコード").Value)
                    mInfo(intKindCode, 6) = GetDBInteger(rsData.Fields("世帯人数").Value)
                    mInfo(intKindCode, 7) = GetDBInteger(rsData.Fields("給付額計").Value)
                    mInfo(intKindCode, 8) = GetDBProgressCode(rsData.Fields("状態フラグ").Value)
                    mInfo(intKindCode, 9) = GetDBInteger(rsData.Fields("国籍区分").Value)
                    mInfo(intKindCode, 10) = GetDBLong(rsData.Fields("世帯コード").Value)

                    rsData.MoveNext()
                Loop

                '対象外の定額給付金情報をクリア
                For intKindCode = 0 To mInfo.GetLength(0) - 1

                    ' Kinds with no returned row get MinValue sentinels, an empty barcode and
                    ' ProgressCode.None, but still carry the searched household code in column 10.
                    ' A cell never assigned before (Nothing) is treated as absent.
                    If mInfo(intKindCode, 0) Is Nothing OrElse CType(mInfo(intKindCode, 0), Boolean) = False Then
                        mInfo(intKindCode, 0) = False
                        mInfo(intKindCode, 3) = Long.MinValue
                        mInfo(intKindCode, 4) = Integer.MinValue
                        mInfo(intKindCode, 5) = String.Empty
                        mInfo(intKindCode, 6) = Integer.MinValue
                        mInfo(intKindCode, 7) = Integer.MinValue
                        mInfo(intKindCode, 8) = ProgressCode.None
                        mInfo(intKindCode, 9) = Integer.MinValue
                        mInfo(intKindCode, 10) = intFamilyCode
                    End If
                Next intKindCode

            Catch ex As Exception
                ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", ex.Message)
                bolRet = False

            Finally
                ' Finally closes the recordset whether the read loop finished or threw.
                rsData.Close()

            End Try
        End If

        rsData = Nothing

#End Region

#Region " 定額給付金情報の辞退フラグ取得 "

        ' The person lookup runs only after the payment rows were cached without error.
        If bolRet = True Then

            'キャッシュ内容の検査
            For intKindCode = 0 To mInfo.GetLength(0) - 1
                ' Column 11 is the member count and is zeroed first, so a kind that is absent
                ' reports zero members. Columns 12 to 14 are written only for kinds that are
                ' present.
                mInfo(intKindCode, 11) = 0

                If CType(mInfo(intKindCode, 0), Boolean) Then

                    strSQL = "SELECT p.[個人番号],"

                    ' Kind 0 reads the fixed-payment decline flag and kind 1 reads the
                    ' child-rearing one. Both are aliased to 辞退フラグ and 給付額, so the read loop below
                    ' uses the same column names for either kind.
                    Select Case intKindCode
                        Case 0
                            strSQL &= "p.[定額給付辞退フラグ]AS[辞退フラグ]," & SQL_PAY_FIXED & "AS[給付額]"
                        Case 1
                            strSQL &= "p.[子育て給付辞退フラグ]AS[辞退フラグ]," & SQL_PAY_CHILD & "AS[給付額]"
                    End Select

                    ' The person table and the household WHERE clause are both chosen per kind by
                    ' gobjDBRelate, so each kind may read a different source.
                    strSQL &= " FROM " & gobjDBRelate.TableRecipient("個人情報", intKindCode) & " p WHERE " & gobjDBRelate.GetSqlWhereFamilyPerson(GOVERNMENT_NAME, intKindCode, intFamilyCode, "p.") & ";"

                    Dim rsPerson As ADODB.Recordset

                    rsPerson = Nothing

                    bolRet = gobjDB.RsSelect(strSQL, rsPerson, 60)
                    If bolRet = False Then
                        ShowErrorMessageDB("世帯に属する個人情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
                    Else
                        Dim lstPerson As System.Collections.ArrayList

                        lstPerson = New System.Collections.ArrayList

                        Try
                            Do Until rsPerson.EOF
                                Dim htSubject As System.Collections.Hashtable = New System.Collections.Hashtable
                                htSubject("個人番号") = GetDBLong(rsPerson.Fields("個人番号").Value)
                                htSubject("給付額") = GetDBInteger(rsPerson.Fields("給付額").Value)
                                ' Only the exact string "1" counts as declined; any other value,
                                ' including empty, is False.
                                htSubject("辞退フラグ") = (GetDBString(rsPerson.Fields("辞退フラグ").Value) = "1")
                                lstPerson.Add(htSubject)
                                rsPerson.MoveNext()
                            Loop

                        Catch ex As Exception
                            ShowErrorMessageDB("世帯に属する個人情報の検索中にエラーが発生しました。", ex.Message)
                            bolRet = False

                        Finally
                            rsPerson.Close()

                        End Try

                        rsPerson = Nothing

                        If bolRet = True Then
                            ' The three parallel arrays are sized to the member count, and the
                            ' same index refers to the same person in each. With no members, New
                            ' Long(-1) {} yields empty arrays and column 11 becomes 0.
                            Dim lngPersonNo() As Long = New Long(lstPerson.Count - 1) {}
                            Dim intPayAmount() As Integer = New Integer(lstPerson.Count - 1) {}
                            Dim bolDecline() As Boolean = New Boolean(lstPerson.Count - 1) {}
                            Dim i As Integer
                            Dim htSubject As System.Collections.Hashtable

                            For i = 0 To lstPerson.Count - 1
                                htSubject = lstPerson(i)
                                lngPersonNo(i) = htSubject("個人番号")
                                intPayAmount(i) = htSubject("給付額")
                                bolDecline(i) = htSubject("辞退フラグ")

                                ' Each hashtable is emptied once its values have been copied into
                                ' the arrays.
                                htSubject.Clear()
                            Next

                            mInfo(intKindCode, 11) = lstPerson.Count
                            mInfo(intKindCode, 12) = lngPersonNo
                            mInfo(intKindCode, 13) = intPayAmount
                            mInfo(intKindCode, 14) = bolDecline

                        End If

                        If Not (lstPerson Is Nothing) Then
                            lstPerson.Clear()
                            lstPerson = Nothing
                        End If

                    End If
                End If

                ' Any failure stops processing the remaining kinds, and the function then returns
                ' False.
                If bolRet = False Then
                    Exit For
                End If

            Next intKindCode


        End If

#End Region

#Region " 給付支給履歴の作成"

        If bolRet = True Then

            Dim pro_code As ProgressCode

            'キャッシュの初期化
            For intKindCode = 0 To mInfo.GetLength(0) - 1

                ' Column 8 holds the progress code. Kinds that are absent carry ProgressCode.None
                ' from the clearing loop above.
                pro_code = CType(mInfo(intKindCode, 8), ProgressCode)

                ' Column 1 stores the result of IsUnlockPaySum for the kind's progress code,
                ' passed as its integer value.
                mInfo(intKindCode, 1) = gobjDBRelate.IsUnlockPaySum(CType(pro_code, Integer))

                ' Column 2 is True for the five listed progress codes and for every code from 差押P
                ' through 戻入済; all other codes give False. Cases are tested in order, so a code
                ' inside 差押P..戻入済 stays True even if it exceeds 90.
                Select Case pro_code

                    Case ProgressCode.受付P, ProgressCode.審査P, ProgressCode.口座登録P, ProgressCode.データ作成P, ProgressCode.振込P
                        '確認
                        mInfo(intKindCode, 2) = True

                    Case ProgressCode.差押P To ProgressCode.戻入済
                        '確認
                        mInfo(intKindCode, 2) = True

                    Case Is > 90
                        mInfo(intKindCode, 2) = False

                    Case Else
                        mInfo(intKindCode, 2) = False

                End Select

            Next intKindCode


        End If

#End Region


        ' When the result is False, mInfo may be only partly updated, because earlier phases or
        ' earlier kinds have already written to it.
        Return bolRet

    End Function
#End Region
#Region " doSearch - 画面をロードする -- 画面に表示"
    ''' <summary>
    ''' キャッシュされている情報を画面上に表示します。
    ''' </summary>
    Private Sub doSearch_Show()

        Dim intWk As Integer    '汎用整数
        Dim lngWk As Long       '汎用長整数
        Dim datWk As Date       '汎用日付

        ' Marks the form as being filled in from the cache. This method does not set the state
        ' back afterwards.
        mFormState = FormState.Setting

        '国籍の表示。
        intWk = mData(1)
        ' If the cached nationality is neither value, both radio buttons end up unchecked.
        rdoNationality0.Checked = (intWk = NationalityNo.Japan)
        rdoNationality1.Checked = (intWk = NationalityNo.Foreign)

        '個人番号
        lngWk = mData(0)

        If lngWk <> Long.MinValue Then
            ' Left-pads with zeros to the box's MaxLength; for example, 123 with MaxLength 8 shows
            ' as "00000123". Long.MinValue marks a missing number and shows as blank.
            txtPersonNo.Text = lngWk.ToString.PadLeft(txtPersonNo.MaxLength, "0")
        Else
            txtPersonNo.Text = String.Empty
        End If

        'バーコードの表示
        Select Case gSystemMode
            Case SysMode.Teigaku
                txtBarcode.Text = mData(44)
            Case SysMode.Child
                txtBarcode.Text = mData(49)
            Case Else
                txtBarcode.Text = String.Empty
        End Select


        txtPersonNameKana.Text = mData(4)
        txtPersonName.Text = mData(3)

        lngWk = mData(2)
        If lngWk <> Long.MinValue Then
            txtFamilyCode.Text = lngWk.ToString.PadLeft(txtFamilyCode.MaxLength, "0")
        Else
            txtFamilyCode.Text = String.Empty
        End If

        datWk = mData(6)
        If datWk <> Date.MinValue Then
            txtPersonBD.Text = C日付.和暦変換(datWk, "gy年M月d日")
        Else
            txtPersonBD.Text = String.Empty
        End If

        ' The age is calculated even when the birth date is missing, and any negative result
        ' leaves the age label blank.
        intWk = CalcAge(datWk)
        If intWk >= 0 Then
            lblPersonAge.Text = intWk.ToString & "歳"
        Else
            lblPersonAge.Text = String.Empty
        End If


        doSearch_ShowSelectComboBox(cmbPersonSex, mData(5))
        txtRelation.Text = mData(7)
        lblRelationName.Text = getRelationName(txtRelation.Text)



#Region " 定額給付金情報を表示 "

        If gSystemMode = SysMode.Teigaku Then

            ' The data source is bound before the selection is made, so its items must be
            ' ComboItemAttribute objects for doSearch_ShowSelectComboBox to cast them.
            cmbFixedKind.DataSource = mFixdKindDataSource
            cmbFixedKind.DisplayMember = "Display"
            cmbFixedKind.ValueMember = "Code"
            doSearch_ShowSelectComboBox(cmbFixedKind, mData(39))

            doSearch_ShowSelectComboBox(cmbFixedListKind, mData(41))

            '辞退
            If CStr(mData(42)) = "1" Then
                lblFixedDecline.Text = "辞退"
                '辞退日付
                datWk = mData(43)
                If datWk <> Date.MinValue Then
                    lblFixedDeclineDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
                End If
            End If

        End If

        '子育て
        If gSystemMode = SysMode.Child Then
            doSearch_ShowSelectComboBox(cmbChildKind, mData(45))
            If CType(mData(47), String) = "1" Then
                lblChildDecline.Text = "辞退"
                '辞退日付
                datWk = mData(48)
                If datWk <> Date.MinValue Then
                    lblChildDeclineDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
                End If
            End If
        End If
#End Region

        ' Each check box is ticked only when its cached value is exactly "1".
        chkConditionDV.Checked = (CStr(mData(51)) = "1")
        chkConditionUnderCare.Checked = (CStr(mData(50)) = "1")

        intWk = mData(11)
        If intWk <> Integer.MinValue Then
            ' The postal code is stored as one integer and split into two parts. For example,
            ' 1234567 \ 10000 gives 123 and 1234567 Mod 10000 gives 4567, and each part is then
            ' zero-padded to its box's MaxLength.
            txtNowZip0.Text = (intWk \ 10000).ToString.PadLeft(txtNowZip0.MaxLength, "0")
            txtNowZip1.Text = (intWk Mod 10000).ToString.PadLeft(txtNowZip1.MaxLength, "0")
        End If

        intWk = mData(9)
        If intWk <> Integer.MinValue Then
            txtNowTownCode.Text = intWk.ToString.PadLeft(txtNowTownCode.MaxLength, "0")
        End If

        doSearch_ShowSelectComboBox(cmbNowAddressCode, mData(10))
        txtNowAddress0.Text = mData(12)
        txtNowAddress1.Text = mData(13)
        txtNowTelNumber.Text = mData(14)

        txtPopularName.Text = mData(35)
        doSearch_ShowSelectComboBox(cmbResideLicense, mData(36))
        '居住開始日付
        datWk = mData(37)
        ' Each date box is filled only for a real date, shown in Japanese era format.
        ' Date.MinValue leaves the box as it was.
        If datWk <> Date.MinValue Then
            txtResideStartDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If
        '居住終了日付
        datWk = mData(38)
        If datWk <> Date.MinValue Then
            txtResideEndDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If
        '登録日付
        datWk = mData(15)
        If datWk <> Date.MinValue Then
            txtRegistrantDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If
        '届出日付
        datWk = mData(16)
        If datWk <> Date.MinValue Then
            txtRegistrantInformDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If
        '滞在開始日付
        datWk = mData(17)
        If datWk <> Date.MinValue Then
            txtStayStartDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If
        '届出日付
        datWk = mData(18)
        If datWk <> Date.MinValue Then
            txtStayStartInformDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If

        doSearch_ShowSelectComboBox(cmbStayStart, mData(19))

        datWk = mData(21)
        If datWk <> Date.MinValue Then
            txtDeleteDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If

        datWk = mData(22)
        If datWk <> Date.MinValue Then
            txtDeleteInformDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If

        doSearch_ShowSelectComboBox(cmbDelete, mData(23))

        intWk = mData(27)
        If intWk <> Integer.MinValue Then
            txtMoveZip0.Text = (intWk \ 10000).ToString.PadLeft(txtMoveZip0.MaxLength, "0")
            txtMoveZip1.Text = (intWk Mod 10000).ToString.PadLeft(txtMoveZip1.MaxLength, "0")
        End If

        intWk = mData(25)
        If intWk <> Integer.MinValue Then
            txtMoveTownCode.Text = intWk.ToString.PadLeft(txtMoveTownCode.MaxLength, "0")
        End If

        doSearch_ShowSelectComboBox(cmbMoveAddressCode, mData(26))
        txtMoveAddress0.Text = mData(28)
        txtMoveAddress1.Text = mData(29)


        intWk = mData(32)
        If intWk <> Integer.MinValue Then
            txtSendZip0.Text = (intWk \ 10000).ToString.PadLeft(txtSendZip0.MaxLength, "0")
            txtSendZip1.Text = (intWk Mod 10000).ToString.PadLeft(txtSendZip1.MaxLength, "0")
        End If

        intWk = mData(30)
        If intWk <> Integer.MinValue Then
            txtSendTownCode.Text = intWk.ToString.PadLeft(txtSendTownCode.MaxLength, "0")
        End If

        doSearch_ShowSelectComboBox(cmbSendAddressCode, mData(31))
        txtSendAddress0.Text = mData(33)
        txtSendAddress1.Text = mData(34)

        'チェックリストの制御
        Dim i As Integer
        Dim n As Integer

        ' The item code c is read from mData(55 + c - 1); for example, code 1 reads index 55 and
        ' code 19 reads index 73. Codes that map to index 74 or above are skipped, which leaves
        ' those items unchanged.
        For i = 0 To cltAddItem.Items.Count - 1

            intWk = CType(CType(cltAddItem.Items(i), ComboItemAttribute).Code, Integer)
            n = 55 + intWk - 1

            If n < 74 Then

                cltAddItem.SetItemChecked(i, (CType(mData(n), String) = "1"))
            End If
        Next


        doSearch_ShowSelectComboBox(cmbModifyReason, mData(53))
        datWk = mData(52)
        If datWk <> Date.MinValue Then
            txtModifyDate.Text = C日付.和暦変換(datWk, "gy年M月d日")
        End If


    End Sub

    ''' <summary>
    ''' コードに一致する項目をコンボボックスで選択します。
    ''' </summary>
    Private Sub doSearch_ShowSelectComboBox(ByRef pComboBox As System.Windows.Forms.ComboBox, ByVal strCode As String)

        ' Index 0 is selected first and acts as the fallback, and the search starts at index 1. A
        ' code that matches no item therefore selects the first entry, while an empty combo box is
        ' not touched.
        If pComboBox.Items.Count > 0 Then
            pComboBox.SelectedIndex = 0

            Dim n As Integer

            For n = 1 To pComboBox.Items.Count - 1

                ' Codes are compared with Equals against the string argument, so a match needs the
                ' item's Code to equal that string exactly.
                If CType(pComboBox.Items(n), ComboItemAttribute).Code.Equals(strCode) Then
                    pComboBox.SelectedIndex = n
                    Exit For
                End If

            Next n

        End If

    End Sub

#End Region


#End Region

    '----------------------------------------------------------------------
    ' 機能　　 ：個人データを作成
    '----------------------------------------------------------------------
    Private Function getFieldValuesPerson(ByRef objSetData() As Object, ByRef isInsert As Boolean) As System.Collections.Hashtable


        ' Forwards to the three-argument overload, passing False as the third argument.
        Return getFieldValuesPerson(objSetData, isInsert, False)


    End Function


End Class
