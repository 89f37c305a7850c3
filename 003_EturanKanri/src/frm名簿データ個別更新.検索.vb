' Searches the recipient personal-information table for one person from up to nine search keys and
' loads that person's record into the form's mData array. doSearch builds a WHERE clause with
' doSearch_GetSqlConditionForPerson, which uses doSearch_GetSqlNumberCondition for the numeric
' keys. It counts the matches, rejects zero or more than 100, and when several match calls
' pickOutPerson to narrow them to one 個人番号 and 国籍区分 pair. It then reads that row into mData and
' mServerNow, calls doSearch_SetProvisionInfo with the 世帯コード, fills default codes, and shows the
' data. mFormState stays Setting during this work and returns to its earlier value on any failure.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Public Class frm名簿データ個別更新
    Inherits frm名簿データ個別更新ベース

    ''' <summary>
    ''' Callers must fill pKeys indexes 0 to 8 with strings, using empty strings for unused keys,
    ''' because several steps read pKeys(i).Length directly and would throw on Nothing.
    ''' </summary>
    Private Function doSearch(ByRef pKeys() As String) As Boolean
        '////////////////////////////////////////////////////////////////////////////////
        'Function    doSearch
        '
        'Description
        '   個人情報検索処理
        '
        'Parameters
        '   pKeys() As String           : 検索キー
        '
        'Returns
        '   doSearch = Boolean          : True=成功、False=失敗
        '
        'Note
        '
        '////////////////////////////////////////////////////////////////////////////////
        doSearch = False
        'カーソル変更と非活性化
        Me.Enabled = False
        ' The form stays disabled with a wait cursor and suspended layout until the closing lines,
        ' which undo all three on both success and failure.
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.SuspendLayout()

        Dim rsData As Recordset
        Dim sSQL As String
        Dim lCount As Long
        Dim lmState As FormState
        Dim nmState As FormState
        Dim sqlCondition As String
        Dim lmReturn As Boolean
        Dim OK As Boolean
        Dim wCountry As Integer
        Dim wHID As Long
        Dim i As Integer
        Dim j As Integer
        Dim wStr As String

        '----------------------------------------
        '該当データ件数（世帯情報を除く)
        '----------------------------------------
        lCount = 0
        ' lmState keeps the starting state so it can be restored on failure; nmState becomes the
        ' state shown after a successful search.
        lmState = mFormState
        nmState = mFormState
        'where条件生成
        sqlCondition = doSearch_GetSqlConditionForPerson(pKeys)

        ' The count uses the same condition as the final read, and its alias 件数V is what the next
        ' block reads back.
        sSQL = "SELECT COUNT(*)AS[件数V] FROM " & TableRecipient("個人情報") & " p"
        sSQL = sSQL & " WHERE " & sqlCondition & ";"
        rsData = Nothing
        ' If the query fails, the DB object's error text is shown and OK stays False, so every
        ' later step is skipped and the state is restored.
        OK = gobjDB.RsSelect(sSQL, rsData, 60)
        If OK = False Then
            '失敗
            ShowErrorMessageDB("個人情報の確認中にエラーが発生しました。", gobjDB.エラー内容)
        Else
            '成功
            Try
                ' An empty result leaves lCount at 0, which the range check below reports as no
                ' match.
                If rsData.EOF = False Then
                    lCount = GetDBLong(rsData.Fields("件数V").Value)
                End If
            Catch objException As Exception
                ShowErrorMessageDB("個人情報の確認中にエラーが発生しました。", objException.Message)
                OK = False
            Finally
                ' Finally closes the recordset even when reading the count threw.
                rsData.Close()
            End Try
        End If
        rsData = Nothing

        If OK = True Then
            '成功したなら
            '----------------------------------------
            '該当データ件数チェック
            '----------------------------------------
            lmReturn = pKeys(0).Length > 0 And pKeys(1).Length > 0
            If lmReturn = True Then
                '個人番号と国籍区分の検索は1件のみと想定
                For i = 0 To 8
                    If (i <> 0) And (i <> 1) Then
                        If pKeys(i).Length > 0 Then
                            'キーが1つある
                            lmReturn = False
                            Exit For
                        End If
                    End If
                Next
            End If
            ' Counts from 1 to 100 are accepted: 0 gives the not-found message, and 101 or more
            ' gives the too-many message. For example, 100 passes and 101 is refused. On
            ' acceptance, a form waiting for a modify search moves to Shown_Modify, and any other
            ' state moves to Shown_ShowOnly.
            Select Case lCount
                Case Is < 1
                    '該当なし
                    ShowErrorMessageCommon("該当する情報がありません。", Me.Text)
                    OK = False
                Case Is > 100
                    '広範囲のため判定を無効とする。
                    ShowErrorMessageCommon("該当する情報が " & (100).ToString & "件以上" & "存在します。" & vbNewLine & btnSearch.Text & "条件を確認してください。", Me.Text)
                    OK = False
                Case Else
                    If mFormState = FormState.SearchWait_Modify Then
                        nmState = FormState.Shown_Modify
                    Else
                        nmState = FormState.Shown_ShowOnly
                    End If
            End Select
        End If

        ' The form stays in Setting until setStateView applies nmState, or until the failure path
        ' puts lmState back.
        mFormState = FormState.Setting
        ' With several matches, the sort order follows the first key found in this order: 世帯 (2),
        ' カナ (5), 漢字 (4), 生年月日 (7). If keys 4 and 5 are both set, カナ order wins because it is
        ' checked first.
        If OK = True And lCount > 1 Then
            '該当2件以上
            If pKeys(2).Length > 0 Then
                '世帯
                wStr = "p.[国籍区分]ASC,p.[続柄コード]ASC,p.[生年月日]ASC,p.[個人番号]ASC"
            ElseIf pKeys(5).Length > 0 Then
                'カナ氏名
                wStr = "p.[カナ氏名]ASC,p.[生年月日]ASC,p.[国籍区分]ASC,p.[個人番号]ASC"
            ElseIf pKeys(4).Length > 0 Then
                '漢字氏名
                wStr = "p.[漢字氏名]ASC,p.[生年月日]ASC,p.[国籍区分]ASC,p.[個人番号]ASC"
            ElseIf pKeys(7).Length > 0 Then
                '生年月日
                wStr = "p.[生年月日]ASC,p.[カナ氏名]ASC,p.[国籍区分]ASC,p.[個人番号]ASC"
            Else
                '上記以外
                wStr = "p.[カナ氏名]ASC,p.[生年月日]ASC,p.[国籍区分]ASC,p.[個人番号]ASC"
            End If
            '対象者の抽出
            wCountry = Integer.MinValue
            ' Both pick outputs start at their type's minimum value before pickOutPerson runs with
            ' the current condition and order.
            wHID = Long.MinValue
            OK = pickOutPerson(sqlCondition, wStr, Nothing, wCountry, wHID)
            If OK = True Then
                'where条件生成
                sqlCondition = "p.[個人番号]=" & wHID.ToString
                sqlCondition = sqlCondition & " AND p.[国籍区分]=" & wCountry.ToString
            End If
        End If

        ' This branch runs when exactly one person matched, or when one was picked from several.
        ' clear(False) empties the screen before the new data is loaded.
        If OK = True Then
            '該当情報が1件
            Me.clear(False)
            '----------------------------------------
            'データ検索
            '----------------------------------------
            'レコードセット生成
            sSQL = "SELECT TOP 1 p.*," & SQL_SERVER_DATE & "AS[サーバー日付]"
            ' Besides p.*, the query adds computed columns under the aliases サーバー日付, 定額給付額V,
            ' 子育て給付額V, 住定事由S and 消除事由S, which the mapping below reads by those names. TOP 1 limits
            ' the read to a single row.
            sSQL = sSQL & "," & SQL_PAY_FIXED & "AS[定額給付額V]"
            sSQL = sSQL & "," & SQL_PAY_CHILD & "AS[子育て給付額V]"
            ' GetSqlFieldGetChangesText turns the 住定 and 消除 reason codes into text columns, stored
            ' in mData(20) and mData(24) next to the raw codes.
            sSQL = sSQL & "," & GetSqlFieldGetChangesText("p.[住定事由コード]") & "AS[住定事由S]"
            sSQL = sSQL & "," & GetSqlFieldGetChangesText("p.[消除事由コード]") & "AS[消除事由S]"
            sSQL = sSQL & " FROM " & TableRecipient("個人情報") & " p"
            sSQL = sSQL & " WHERE " & sqlCondition & ";"
            ' If the row is missing at read time, reading a field at EOF raises an ADO error,
            ' which the Catch below turns into OK = False.
            OK = gobjDB.RsSelect(sSQL, rsData, 60)
            If OK = False Then
                'レコードセット失敗 
                ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", gobjDB.エラー内容)
            Else
                'レコードセット成功
                Try
                    '----------------------------------------
                    '個人情報セット
                    '----------------------------------------
                    'データ検索（正常）
                    mData(0) = GetDBLong(rsData.Fields("個人番号").Value()) '個人番号
                    ' mData follows a fixed index layout that the clear loop, doSearch_Show and
                    ' the default logic all rely on. Each value is converted by a type-specific
                    ' GetDB helper.
                    mData(1) = GetDBInteger(rsData.Fields("国籍区分").Value()) '国籍区分
                    mData(2) = GetDBLong(rsData.Fields("世帯コード").Value()) '世帯コード
                    mData(3) = GetDBString(rsData.Fields("漢字氏名").Value()) '漢字氏名
                    mData(4) = GetDBString(rsData.Fields("カナ氏名").Value()) 'カナ氏名
                    mData(5) = GetDBString(rsData.Fields("性別").Value()) '性別コード
                    mData(6) = GetDBDate(rsData.Fields("生年月日").Value()) '生年月日
                    mData(7) = GetDBString(rsData.Fields("続柄コード").Value()) '続柄コード
                    mData(8) = GetDBString(rsData.Fields("続柄名").Value()) '続柄名
                    mData(9) = GetDBInteger(rsData.Fields("現住所自治体コード").Value()) '現住所自治体コード
                    mData(10) = GetDBString(rsData.Fields("現住所住所コード").Value()) '現住所住所コード
                    mData(11) = GetDBInteger(rsData.Fields("現住所郵便番号").Value()) '現住所郵便番号
                    mData(12) = GetDBString(rsData.Fields("現住所１").Value()) '現住所１
                    mData(13) = GetDBString(rsData.Fields("現住所２").Value()) '現住所２
                    mData(14) = GetDBString(rsData.Fields("電話番号").Value()) '電話番号
                    mData(15) = GetDBDate(rsData.Fields("住民日").Value()) '住民日
                    mData(16) = GetDBDate(rsData.Fields("住民届出日").Value()) '住民届出日
                    mData(17) = GetDBDate(rsData.Fields("住定日").Value()) '住定日
                    mData(18) = GetDBDate(rsData.Fields("住定届出日").Value()) '住定届出日
                    mData(19) = GetDBString(rsData.Fields("住定事由コード").Value()) '住定事由コード
                    mData(20) = GetDBString(rsData.Fields("住定事由S").Value()) '住定事由
                    mData(21) = GetDBDate(rsData.Fields("消除日").Value()) '消除日
                    mData(22) = GetDBDate(rsData.Fields("消除届出日").Value()) '消除届出日
                    mData(23) = GetDBString(rsData.Fields("消除事由コード").Value()) '消除事由コード
                    mData(24) = GetDBString(rsData.Fields("消除事由S").Value()) '消除事由
                    mData(25) = GetDBInteger(rsData.Fields("異動先自治体コード").Value()) '異動先自治体コード
                    mData(26) = GetDBString(rsData.Fields("異動先住所コード").Value()) '異動先住所コード
                    mData(27) = GetDBInteger(rsData.Fields("異動先郵便番号").Value()) '異動先郵便番号
                    mData(28) = GetDBString(rsData.Fields("異動先住所１").Value()) '異動先住所１
                    mData(29) = GetDBString(rsData.Fields("異動先住所２").Value()) '異動先住所２
                    mData(30) = GetDBInteger(rsData.Fields("送付先自治体コード").Value()) '送付先自治体コード
                    mData(31) = GetDBString(rsData.Fields("送付先住所コード").Value()) '送付先住所コード
                    mData(32) = GetDBInteger(rsData.Fields("送付先郵便番号").Value()) '送付先郵便番号
                    mData(33) = GetDBString(rsData.Fields("送付先住所１").Value()) '送付先住所１
                    mData(34) = GetDBString(rsData.Fields("送付先住所２").Value()) '送付先住所２
                    mData(35) = GetDBString(rsData.Fields("通称名漢字").Value()) '通称名漢字
                    mData(36) = GetDBString(rsData.Fields("在留資格").Value()) '在留資格
                    mData(37) = GetDBDate(rsData.Fields("在留始期").Value()) '在留始期
                    mData(38) = GetDBDate(rsData.Fields("在留終期").Value()) '在留終期
                    mData(39) = GetDBString(rsData.Fields("定額給付額区分").Value()) '定額給付額区分
                    mData(40) = GetDBInteger(rsData.Fields("定額給付額V").Value()) '定額給付額
                    mData(41) = GetDBString(rsData.Fields("定額給付リスト区分").Value()) '定額給付リスト区分
                    mData(42) = GetDBString(rsData.Fields("定額給付辞退フラグ").Value()) '定額給付辞退フラグ
                    mData(43) = GetDBDate(rsData.Fields("定額給付辞退日").Value()) '定額給付辞退日
                    ' The refund flags and dates sit at indexes 70 to 73, past the block of 加算項目
                    ' fields. This is why the failure loop clears indexes up to 73.
                    mData(70) = GetDBString(rsData.Fields("臨時給付返金フラグ").Value()) '臨時給付返金フラグ
                    mData(71) = GetDBDate(rsData.Fields("臨時給付返金日").Value()) '臨時給付返金日
                    mData(44) = GetDBString(rsData.Fields("バーコード").Value()) 'バーコード
                    mData(45) = GetDBString(rsData.Fields("子育て給付金フラグ").Value()) '子育て給付金フラグ
                    mData(46) = GetDBInteger(rsData.Fields("子育て給付額V").Value()) '子育て給付額
                    mData(47) = GetDBString(rsData.Fields("子育て給付辞退フラグ").Value()) '子育て給付辞退フラグ
                    mData(48) = GetDBDate(rsData.Fields("子育て給付辞退日").Value()) '子育て給付辞退日
                    mData(72) = GetDBString(rsData.Fields("子育て給付返金フラグ").Value()) '子育て給付返金フラグ
                    mData(73) = GetDBDate(rsData.Fields("子育て給付返金日").Value()) '子育て給付返金日
                    mData(49) = GetDBString(rsData.Fields("子育てバーコード").Value()) '子育てバーコード
                    mData(50) = GetDBString(rsData.Fields("成年被後見人フラグ").Value()) '成年被後見人フラグ
                    mData(51) = GetDBString(rsData.Fields("ＤＶフラグ").Value()) 'ＤＶフラグ
                    mData(52) = GetDBDate(rsData.Fields("修正日").Value()) '修正日
                    mData(53) = GetDBString(rsData.Fields("修正理由").Value()) '修正理由
                    mData(54) = GetDBString(rsData.Fields("補正登録フラグ").Value()) '補正登録フラグ
                    mData(55) = GetDBString(rsData.Fields("加算項目０１").Value()) '加算項目０１
                    mData(56) = GetDBString(rsData.Fields("加算項目０２").Value()) '加算項目０２
                    mData(57) = GetDBString(rsData.Fields("加算項目０３").Value()) '加算項目０３
                    mData(58) = GetDBString(rsData.Fields("加算項目０４").Value()) '加算項目０４
                    mData(59) = GetDBString(rsData.Fields("加算項目０５").Value()) '加算項目０５
                    mData(60) = GetDBString(rsData.Fields("加算項目０６").Value()) '加算項目０６
                    mData(61) = GetDBString(rsData.Fields("加算項目０７").Value()) '加算項目０７
                    mData(62) = GetDBString(rsData.Fields("加算項目０８").Value()) '加算項目０８
                    mData(63) = GetDBString(rsData.Fields("加算項目０９").Value()) '加算項目０９
                    mData(64) = GetDBString(rsData.Fields("加算項目１０").Value()) '加算項目１０
                    mData(65) = GetDBString(rsData.Fields("加算項目１１").Value()) '加算項目１１
                    mData(66) = GetDBString(rsData.Fields("加算項目１２").Value()) '加算項目１２
                    mData(67) = GetDBString(rsData.Fields("加算項目１３").Value()) '加算項目１３
                    mData(68) = GetDBString(rsData.Fields("加算項目１４").Value()) '加算項目１４
                    ' mServerNow is read from the computed サーバー日付 column and later pre-fills 修正日
                    ' for editable states.
                    mData(69) = GetDBString(rsData.Fields("加算項目１５").Value()) '加算項目１５
                    'オリジナル仮置き
                    mServerNow = GetDBDate(rsData.Fields("サーバー日付").Value()) 'サーバー日付

                Catch objException As Exception
                    ' A conversion or field error still shows a message, and Finally still closes
                    ' the recordset.
                    ShowErrorMessageDB("個人情報の検索中にエラーが発生しました。", objException.Message)
                    OK = False
                Finally
                    rsData.Close()
                End Try
            End If
            rsData = Nothing
            If OK = True Then
                ' Household provision data is loaded with the 世帯コード from mData(2). Its result
                ' decides overall success, so a failure here also discards the person data.
                OK = doSearch_SetProvisionInfo(CLng(mData(2)))
            End If
            If OK = False Then
                ' On any failure after clear(False), every slot from 0 to 73 is emptied, so partly
                ' loaded person data cannot reach the screen.
                For i = 0 To 73
                    mData(i) = Nothing
                Next
                For j = 0 To 14
                    ' mInfo columns 0 to 14 are cleared for every row, so mInfo must have at least
                    ' 15 columns.
                    For i = 0 To mInfo.GetLength(0) - 1
                        mInfo(i, j) = Nothing
                    Next
                Next
            End If
        End If

        'DefalutSelectIndex
        If OK = True Then
            ' mInfo is read with gSystemMode as the row. When column 1 is False, empty kind codes
            ' are filled with a default value.
            If CBool(mInfo(gSystemMode, 1)) = False Then
                '未選択時のデフォルト設定(申請受付時)
                If String.IsNullOrEmpty(CStr(mData(39))) = True Then
                    ' The default is the Code of the first item whose Value is 0. If no item has
                    ' Value 0, mData(39) stays empty.
                    For i = 0 To mFixdKindDataSource.Count - 1
                        Dim item As ComboItemAttribute = CType(mFixdKindDataSource(i), ComboItemAttribute)
                        If item.Value = 0 Then
                            mData(39) = item.Code
                            Exit For
                        End If
                    Next
                End If
                If String.IsNullOrEmpty(CStr(mData(45))) = True Then
                    ' The same rule applies to mData(45), but the items are read from
                    ' cmbChildKind.Items instead of a separate data source.
                    For i = 0 To cmbChildKind.Items.Count - 1
                        Dim item As ComboItemAttribute = CType(cmbChildKind.Items(i), ComboItemAttribute)
                        If item.Value = 0 Then
                            mData(45) = item.Code
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
        If OK = True Then
            ' This relies on FormState ordering: any target state numerically above Shown_ShowOnly
            ' pre-fills 修正日 (mData(52)) with the server date.
            If nmState > frm名簿データ個別更新.FormState.Shown_ShowOnly Then
                mData(52) = mServerNow
            End If
        End If

        If OK = True Then
            ' The loaded data is displayed first, and only then is the target state applied. Only
            ' this path returns True.
            doSearch_Show()
            setStateView(nmState)
            doSearch = True
        Else
            ' On failure, the state from before the search is restored, so the form returns to
            ' where it was.
            mFormState = lmState
        End If

        ' The edited flag is reset on every exit, so freshly loaded or cleared data counts as
        ' unchanged.
        mFlagEdited = False
        'カーソル復帰と活性化
        Me.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ResumeLayout()
    End Function


    ''' <summary>
    ''' Builds an AND-joined condition from keys 0 to 8, skipping empty keys and keys that yield no
    ''' clause. For example, key 5 "ヤマダ" and key 6 "1" give a LIKE clause on カナ氏名 followed by " AND
    ''' p.[性別]='1'".
    ''' </summary>
    Private Function doSearch_GetSqlConditionForPerson(ByRef pKeys() As String) As String
        doSearch_GetSqlConditionForPerson = String.Empty

        Dim i As Integer, wBuffer As String

        For i = 0 To 8
            If String.IsNullOrEmpty(pKeys(i)) = False Then
                ' wBuffer is reset for each key, so a case that builds nothing adds nothing, such
                ' as a barcode in another system mode or a birth date of another length.
                wBuffer = Nothing
                Select Case i
                    Case 0
                        '個人番号
                        wBuffer = doSearch_GetSqlNumberCondition("p.[個人番号]", pKeys(i))
                    Case 1
                        '国籍区分
                        wBuffer = doSearch_GetSqlNumberCondition("p.[国籍区分]", pKeys(i))
                    Case 2
                        '世帯コード
                        wBuffer = doSearch_GetSqlNumberCondition("p.[世帯コード]", pKeys(i))
                    Case 3
                        'バーコード
                        Select Case gSystemMode
                            Case SystemModeConstants.PROC_APPL
                                ' Single quotes are doubled so the key stays inside its SQL string
                                ' literal.
                                wBuffer = "p.[バーコード]='" & pKeys(i).Replace("'", "''") & "'"
                            Case SystemModeConstants.PROC_CHILD
                                wBuffer = "p.[子育てバーコード]='" & pKeys(i).Replace("'", "''") & "'"
                        End Select

                    Case 4
                        '漢字氏名（第1から第30まで）
                        wBuffer = "p.[漢字氏名] LIKE " & GetSQLOutWild(pKeys(i), 0)
                    Case 5
                        'カナ氏名（第1から第30まで）
                        wBuffer = "p.[カナ氏名] LIKE " & GetSQLOutWild(pKeys(i), 0)
                    Case 6
                        '性別
                        wBuffer = "p.[性別]='" & pKeys(i).Replace("'", "''") & "'"
                    Case 7
                        '生年月日
                        Select Case pKeys(i).Length
                            Case 4
                                wBuffer = "p.[生年月日] LIKE '" & pKeys(i).Replace("'", "''") & "____'"
                            Case 6
                                wBuffer = "p.[生年月日] LIKE '" & pKeys(i).Replace("'", "''") & "__'"
                            Case 8
                                wBuffer = "p.[生年月日]='" & pKeys(i).Replace("'", "''") & "'"
                        End Select
                    Case 8
                        '続柄コード
                        wBuffer = "p.[続柄コード]='" & pKeys(i).Replace("'", "''") & "'"
                End Select
                If String.IsNullOrEmpty(wBuffer) = False Then
                    If String.IsNullOrEmpty(doSearch_GetSqlConditionForPerson) = False Then
                        doSearch_GetSqlConditionForPerson = doSearch_GetSqlConditionForPerson & " AND "
                    End If
                    doSearch_GetSqlConditionForPerson = doSearch_GetSqlConditionForPerson & wBuffer
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Parses the key as a Long with invariant culture and writes it back in canonical form. For
    ''' example, "0042" gives "p.[個人番号]=42". Text that is not an integer, such as "12a", gives
    ''' "1=0", so the count is 0 and doSearch shows the not-found message.
    ''' </summary>
    Private Function doSearch_GetSqlNumberCondition(ByVal pColumn As String, ByVal pValue As String) As String
        Dim wValue As Long
        If Long.TryParse(pValue, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, wValue) = False Then
            Return "1=0"
        End If
        Return pColumn & "=" & wValue.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
