Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Text
Public Class clsListPage : Inherits clsBasePage
    Protected Const cCssNumAreaNormal As String = "cssInputNumberArea"
    Protected Const cCssNumAreaAttention As String = "cssInputNumberAreaAttention"
    ''--DBからの転写項目インデックス・データ列順
    Public Const TAG_INDEX_閲覧時刻 As Int16 = 0
    ''' <summary>
    ''' Positions of the values copied from the database into a row's tag, in column order. The
    ''' viewed time comes first, then the ledger number, ward, book, page and line.
    ''' </summary>
    Public Const TAG_INDEX_台帳番号 As Int16 = 1
    Public Const TAG_INDEX_投票区 As Int16 = 2
    Public Const TAG_INDEX_簿冊番号 As Int16 = 3
    Public Const TAG_INDEX_頁番号 As Int16 = 4
    Public Const TAG_INDEX_行番号 As Int16 = 5

    ''--DBからの転写異動事由対応コード
    Public Const CODE_CHANGES_国外転出 As Int16 = 11
    ''' <summary>
    ''' Codes 11, 12 and 13 together are the d_outjiu values that GetListStateSql counts as 転出者該当.
    ''' ShowSampleList also looks up 12 and 13 in the change-reason table to fill its move-out rows.
    ''' </summary>
    Public Const CODE_CHANGES_県外転出 As Int16 = 12
    Public Const CODE_CHANGES_県内転出 As Int16 = 13

    ''' <summary>
    ''' Compared as the quoted string '21' against d_sjiu1 to set the 十一条該当 flag column.
    ''' </summary>
    Public Const CODE_CHANGES_十一条 As Int16 = 21

    ''' <summary>
    ''' 31 and 33, together with 35 further down, form the d_sjiu2 IN list that sets the 抹消者該当 flag
    ''' column.
    ''' </summary>
    Public Const CODE_CHANGES_誤載 As Int16 = 31
    Public Const CODE_CHANGES_四ヶ月抹消 As Int16 = 33

    Public Const CODE_CHANGES_死亡 As Int16 = 41
    Public Const CODE_CHANGES_国籍喪失 As Int16 = 42
    Public Const CODE_CHANGES_失踪宣告 As Int16 = 43

    ''' <summary>
    ''' Declared apart from 31 and 33, but it belongs to the same d_sjiu2 IN list in GetListStateSql
    ''' and is listed first there.
    ''' </summary>
    Public Const CODE_CHANGES_在外移転 As Int16 = 35

    ''--表示・非表示選択フラグ
    Public Const FLAG_VIEW_NONE As Int16 = 0
    ''' <summary>
    ''' Display choice per condition flag, read from settings codes 1 to 4. NONE (0) drops matching
    ''' rows, DISPLAY (1) shows them normally, and EMPTY (2) keeps them as blank entries.
    ''' GetListStateWhereSql treats any other value like NONE, while ShowList_SetList treats it like
    ''' DISPLAY.
    ''' </summary>
    Public Const FLAG_VIEW_DISPLAY As Int16 = 1
    Public Const FLAG_VIEW_EMPTY As Int16 = 2

    ''--DBからの条件該当項目連結値
    Public Const FLAG_SHOW_INDEX_DV該当 As Int16 = 0
    ''' <summary>
    ''' Each index is the slot in the intFlagShow array and also the number N in the 条件該当N alias
    ''' built by GetListStateDataSql. ShowList_SetList reads the columns by that number, so the four
    ''' values must stay 0 to 3 and contiguous.
    ''' </summary>
    Public Const FLAG_SHOW_INDEX_十一条該当 As Int16 = 1
    Public Const FLAG_SHOW_INDEX_抹消者該当 As Int16 = 2
    Public Const FLAG_SHOW_INDEX_転出者該当 As Int16 = 3

    ''--翻訳テーブル
    Public Const TABLE_AREA_町丁目 As Int16 = 0
    ''' <summary>
    ''' Selector for GetTableArea. 0 collects town codes (d_maticd) against vSENCOM_町丁目, and 1
    ''' collects ward codes (d_tou) against vSENCOM_投票区. ShowSampleList loops 0 to 1 over exactly
    ''' these.
    ''' </summary>
    Public Const TABLE_AREA_投票区 As Int16 = 1

    ''--翻訳テーブル
    Public Const TABLE_TRANS_性別 As Int16 = 0
    ''' <summary>
    ''' Selector for GetTableTranslate, and also the index into the dtlTrans/dvwTrans arrays used by
    ''' ShowList_SetList_SetTranslate. ShowSampleList allocates three tables, so the values must
    ''' stay 0 to 2.
    ''' </summary>
    Public Const TABLE_TRANS_続柄 As Int16 = 1
    Public Const TABLE_TRANS_属性 As Int16 = 2

    ''--一覧表示項目インデックス定義
    Private Enum enmListItem
        未定義 = Int32.MinValue
        行番号 = 1
        行番号区簿頁行 = 1000
        行番号区簿 = 1001
        行番号頁行 = 1002
        行番号区頁行 = 1003
        行番号区 = 1010
        行番号簿 = 1011
        行番号頁 = 1012
        行番号行 = 1013
        カナ氏名 = 101
        漢字氏名 = 102
        性別 = 103
        生年月日 = 104
        年齢 = 105
        個人番号 = 201
        世帯コード = 202
        続柄 = 203
        町丁目 = 301
        現住所1 = 302
        現住所2 = 303
        属性 = 401
        異動日 = 501
        異動事由 = 502
        異動先自治体コード = 503
        異動先住所1 = 504
        異動先住所2 = 505
    End Enum
    ''--ラベル表示日付形式定義
    Private Const FLAG_DATE_INITIAL_DOT As Int16 = 0
    ''' <summary>
    ''' Label date style choices. GetSettingDetailed falls back to ONECHAR_DOT (1) when setting code
    ''' 71 is missing or null.
    ''' </summary>
    Private Const FLAG_DATE_ONECHAR_DOT As Int16 = 1
    Private Const FLAG_DATE_TOWCHAR_DOT As Int16 = 2
    Private Const FLAG_DATE_TOWCHAR_TEXT As Int16 = 3


    ''--一覧表示範囲
    Public mListBase As Panel = Nothing
    Public mPagerBase As Panel = Nothing
    ''--一覧表示ページボタン
    Public mPagerPrev As Button = Nothing
    Public mPagerNext As Button = Nothing
    ''--入力数値表示欄
    Public mTxtTown As TextBox = Nothing
    Public mTxtWard As TextBox = Nothing
    Public mTxtBook As TextBox = Nothing
    Public mTxtPage As TextBox = Nothing
    Public mTxtLine As TextBox = Nothing
    ''--入力数値エリアコントロール
    Public mLblInputNumberArea As Label = Nothing
    ''--一覧表示データキャッシュ
    Public mListSave As ArrayList = Nothing
    Public mListPage As Integer = Int32.MinValue
    Public mListDataCount As Integer = Int32.MinValue
    '--一覧情報ログ出力フォルダー
    Public mDirListLog As String = Nothing
    '--ラベル表示日付形式
    Private mDateStyle As Integer = Int32.MinValue

    Public Function ActionListPageButton(ByRef pSender As Object, ByRef pInfoMsg As String, Optional ByVal strCssNameAdd As String = "") As String
    End Function
    '指定条件での抽出件数取得
    Public Function CheckLimitDataGet(ByRef pConnection As SqlConnection, ByRef strSqlWhere As String, ByRef pInfoMsg As String) As Integer
        ' Runs a COUNT(*) with the caller's WHERE clause and compares it with
        ' GetLimitDataGetCount. The count is returned even when it exceeds the limit, so callers
        ' must check pInfoMsg as well as the return value.
        Dim intLimitDataCount As Integer = GetLimitDataGetCount()

        Dim cmdData As SqlCommand = New SqlCommand(CheckLimitDataGet_GetCountSql(strSqlWhere), pConnection)
        Dim bolCloseConnection As Boolean = False

        Dim intEntryCount As Integer = 0
        Try
            ' Opens the connection only when the caller passed it closed, and records that so
            ' Finally closes it again. A connection that arrived open is left open.
            bolCloseConnection = Not (pConnection.State = ConnectionState.Open)
            If bolCloseConnection Then pConnection.Open()

            ' ExecuteScalar returns the single COUNT value from the first column of the first row;
            ' CType converts it to Integer.
            intEntryCount = CType(cmdData.ExecuteScalar, Integer)

            ' With a limit of 10000 and 12345 matches, the message shows "10,000" in invariant
            ' grouping. When the count is within the limit, pInfoMsg is left as the caller passed
            ' it.
            If intEntryCount > intLimitDataCount Then pInfoMsg = "検索結果の処理件数が " & intLimitDataCount.ToString("#,0", CultureInfo.InvariantCulture) & " 件を超えています。検索条件を確認してください。"
        Catch ex As Exception
            pInfoMsg = "検索結果を確認中にエラーが発生しました。"
            If ex.Message.Length > 0 Then pInfoMsg = pInfoMsg & "(" & ex.Message & ")"
            ' Int32.MinValue marks failure and cannot be confused with a real count, which is
            ' never negative.
            intEntryCount = Int32.MinValue
        Finally
            ' Errors raised while closing are swallowed so they cannot replace the count or the
            ' message already set.
            If bolCloseConnection Then
                Try
                    If pConnection.State <> ConnectionState.Closed Then pConnection.Close()
                Catch ex1 As Exception
                End Try
            End If
            ' The command is disposed on every path, including after an exception.
            cmdData.Dispose()
            cmdData = Nothing
        End Try

        Return intEntryCount
    End Function
    '指定条件での抽出件数取得SQL生成
    Private Function CheckLimitDataGet_GetCountSql(ByRef strSqlWhere As String) As String

        ' Count form of GetDataSql. bolGetText False makes the SELECT list COUNT(*), uses the
        ' plain FROM E_SENDAI without joins and drops ORDER BY. The state, translate and
        ' entry-count arguments have no effect in this form.
        Return GetDataSql(strSqlWhere, False, True, False, 0)

    End Function
    '一覧表示クリア
    Public Sub ClearList()

        ' The public entry always clears everything by passing True to the private overload.
        ClearList(True)

    End Sub
    '一覧表示クリア
    Private Sub ClearList(ByRef bolAllData As Boolean)

    End Sub
    ''' <summary>
    ''' Drops the page cache. It empties and releases mListSave, marks the page unset with
    ''' Int32.MinValue, resets the row counter to 0 and forgets the log folder. ShowSampleList calls
    ''' it right after writing its page.
    ''' </summary>
    Private Sub ClearListSave()
        If Not (mListSave Is Nothing) Then mListSave.Clear()
        mListSave = Nothing

        mListPage = Int32.MinValue
        mListDataCount = 0
        mDirListLog = Nothing

    End Sub
    '抽出地域条件句生成
    Public Function GetAreaSqlWhere() As String

        ' Every branch returns text starting with " WHERE", so callers such as GetTableArea and
        ' SetInputNumberAreaMessage append further terms with " AND ". When mInspectWay is 2,
        ' every row that has a ward is selected and the area lists are ignored.
        If mInspectWay = 2 Then
            Return " WHERE d.[d_tou] IS NOT NULL"
        Else
            ' With neither list set, the clause matches only rows whose ward is NULL.
            If mInspectAreaWard Is Nothing And mInspectAreaTown Is Nothing Then
                Return " WHERE d.[d_tou] IS NULL"
            Else
                If Not (mInspectAreaWard Is Nothing) Then
                    ' Wards only: {"01","02"} gives WHERE d.[d_tou] IN ('01','02'). Towns only is
                    ' the mirror case on d_maticd.
                    If mInspectAreaTown Is Nothing Then Return " WHERE d.[d_tou] IN ('" & String.Join("','", mInspectAreaWard) & "')"
                End If
                If Not (mInspectAreaTown Is Nothing) Then
                    If mInspectAreaWard Is Nothing Then Return " WHERE d.[d_maticd] IN ('" & String.Join("','", mInspectAreaTown) & "')"
                End If
                ' Both lists set: a row qualifies if either its ward or its town is listed. The OR
                ' is wrapped in parentheses so an appended AND applies to the whole group.
                Dim strSql As String = " WHERE ( d.[d_tou] IN ('" & String.Join("','", mInspectAreaWard) & "')"
                strSql = strSql & " OR d.[d_maticd] IN ('" & String.Join("','", mInspectAreaTown) & "'))"

                Return strSql
            End If
        End If

    End Function
    '転出者異動事由テーブル取得
    Public Function GetChangesText(ByRef dtrRow As DataRow, ByRef dtlChanges As DataTable, ByRef bolOnlyTop As Boolean, ByRef FormatJP As DateTimeFormatInfo, ByRef FormatGG As DateTimeFormatInfo) As ArrayList

        ' Returns one four-string entry per change-reason row that matches one of the person's
        ' four reason columns. Slot 0 is the reason text, 1 the formatted date from the paired
        ' date column, 2 the reason column name and 3 the date column name.
        Dim listChanges As ArrayList = New ArrayList
        Dim datValue As DateTime
        ' Walks the reason table in its own order, which GetTableChanges sorts by c_sb1. With
        ' bolOnlyTop, the first match in that order wins, not the first reason column.
        For intCount As Integer = 0 To dtlChanges.Rows.Count - 1
            Dim strColumn As String = Nothing
            Dim texts As String() = Nothing
            Dim strValue As String = dtlChanges.Rows(intCount)("Value").ToString
            ' For one reason row, the columns are tried in fixed priority: 転出, 選管1, 選管2, then 住基.
            ' A value present in several columns is paired only with the first of them.
            If strValue.Equals(dtrRow("転出異動事由").ToString) Then
                strColumn = "転出異動日"
            ElseIf strValue.Equals(dtrRow("選管異動事由1").ToString) Then
                strColumn = "選管異動日1"
            ElseIf strValue.Equals(dtrRow("選管異動事由2").ToString) Then
                strColumn = "選管異動日2"
            ElseIf strValue.Equals(dtrRow("住基異動事由").ToString) Then
                strColumn = "住基異動日"
            End If
            If Not (strColumn Is Nothing) Then
                texts = New String() {Nothing, Nothing, Nothing, Nothing}
                texts(0) = dtlChanges.Rows(intCount)("Text").ToString
                ' The date string is parsed with FormatGG. If it fails to parse, or formatting
                ' yields Nothing, texts(1) ends up as an empty string rather than Nothing.
                If TryDateParse(dtrRow(strColumn).ToString, FormatGG, datValue) Then texts(1) = ShowList_SetList_SaveDataRow_GetDateText(datValue, FormatJP)
                If texts(1) Is Nothing Then texts(1) = String.Empty

                ' Example: 選管異動日1 becomes 選管異動事由1, the reason column that GetDataSql pairs with
                ' that date.
                texts(2) = strColumn.Replace("異動日", "異動事由")
                texts(3) = strColumn
                listChanges.Add(texts)

                If bolOnlyTop Then Exit For
            End If
        Next

        ' When nothing matches, one entry of four empty strings is still added, so callers can
        ' always read element 0.
        If listChanges.Count < 1 Then _
            listChanges.Add(New String() {String.Empty, String.Empty, String.Empty, String.Empty})

        Return listChanges
    End Function
    '一覧データ取得SQL生成
    Private Function GetDataSql(ByRef strSqlWhere As String, ByRef bolGetText As Boolean, ByRef bolGetState As Boolean, ByRef bolTranslate As Boolean, ByRef intEntryCount As Integer) As String
        ' Single builder for every person query on E_SENDAI. bolGetText picks full columns or
        ' COUNT(*), and bolGetState adds the four 条件該当 flag columns. bolTranslate joins the code
        ' views for display text, and intEntryCount is emitted as the constant 台帳番号 column.
        Dim strSql As String

        If bolGetText Then
            strSql = "SELECT d.[d_gjcd]AS[自治体コード]"
            strSql = strSql & ",d.[d_tou]AS[投票区]"
            strSql = strSql & ",d.[d_bo]AS[簿冊番号]"
            strSql = strSql & ",d.[d_pj]AS[頁番号]"
            strSql = strSql & ",d.[d_gyo]AS[行番号]"
            strSql = strSql & ",d.[d_kana]AS[カナ氏名]"
            strSql = strSql & ",d.[d_kanji]AS[漢字氏名]"
            ' Without translation, the raw code is selected along with an empty text column of the
            ' display name. ShowList_SetList_SetTranslate later fills 性別, 続柄, 町丁目 and 属性 in memory
            ' from those codes.
            If bolTranslate Then
                strSql = strSql & ",v1.[c_data]AS[性別]"
            Else
                strSql = strSql & ",d.[d_sex]AS[性別コード]"
                strSql = strSql & ",''AS[性別]"
            End If
            strSql = strSql & ",d.[d_bday]AS[生年月日]"
            strSql = strSql & ",d.[d_kojin]AS[個人番号]"
            strSql = strSql & ",d.[d_setai]AS[世帯コード]"
            ' 続柄コード and 町丁目コード are selected in both modes, unlike the sex and attribute codes,
            ' which exist only untranslated.
            strSql = strSql & ",d.[d_zokugaracd]AS[続柄コード]"
            If bolTranslate Then
                strSql = strSql & ",v2.[c_data]AS[続柄]"
            Else
                strSql = strSql & ",''AS[続柄]"
            End If
            strSql = strSql & ",d.[d_maticd]AS[町丁目コード]"
            If bolTranslate Then
                strSql = strSql & ",v3.[c_data]AS[町丁目]"
            Else
                strSql = strSql & ",''AS[町丁目]"
            End If
            strSql = strSql & ",d.[d_gad1]AS[現住所1]"
            strSql = strSql & ",d.[d_gad2]AS[現住所2]"
            If bolTranslate Then
                strSql = strSql & ",v4.[c_data]AS[属性]"
            Else
                strSql = strSql & ",d.[d_zok]AS[属性コード]"
                strSql = strSql & ",''AS[属性]"
            End If
            strSql = strSql & ",d.[d_outmday]AS[転出異動日]"
            strSql = strSql & ",d.[d_smday1]AS[選管異動日1]"
            strSql = strSql & ",d.[d_smday2]AS[選管異動日2]"
            strSql = strSql & ",d.[d_jmday]AS[住基異動日]"
            strSql = strSql & ",d.[d_outjiu]AS[転出異動事由]"
            strSql = strSql & ",d.[d_sjiu1]AS[選管異動事由1]"
            strSql = strSql & ",d.[d_sjiu2]AS[選管異動事由2]"
            strSql = strSql & ",d.[d_jjiu]AS[住基異動事由]"
            strSql = strSql & ",d.[d_mjcd]AS[異動先自治体コード]"
            strSql = strSql & ",d.[d_mad1]AS[異動先住所1]"
            strSql = strSql & ",d.[d_mad2]AS[異動先住所2]"
            ' GetDate() stamps each row with the server time at execution. 台帳番号 is the same
            ' literal for every row, e.g. 5 gives ",5 AS[台帳番号]".
            strSql = strSql & ",GetDate()AS[閲覧日時]"
            strSql = strSql & "," & intEntryCount.ToString & " AS[台帳番号]"
        Else
            strSql = "SELECT COUNT(*)"
        End If

        ' Flag columns are only added together with the full column list; in count mode they are
        ' skipped even if requested.
        If bolGetText Then
            If bolGetState Then
                strSql = strSql & "," & GetListStateDataSql()
            End If
        End If

        ' Joins are added only with text columns, because only there are the v1 to v4 aliases
        ' referenced. LEFT JOIN keeps a person whose code has no match, giving NULL text.
        If bolTranslate And bolGetText Then
            strSql = strSql & " FROM (((E_SENDAI d LEFT JOIN vSENCOM_性別 v1 ON d.[d_sex] = v1.[c_key])"
            strSql = strSql & " LEFT JOIN vSENCOM_続柄 v2 ON d.[d_zokugaracd] = v2.[c_key])"
            strSql = strSql & " LEFT JOIN vSENCOM_町丁目 v3 ON d.[d_maticd] = v3.[c_key])"
            strSql = strSql & " LEFT JOIN vSENCOM_選挙人属性 v4 ON d.[d_zok] = v4.[c_key]"
        Else
            strSql = strSql & " FROM E_SENDAI d"
        End If
        ' strSqlWhere is appended verbatim, so it must be empty or begin with " WHERE".
        strSql = strSql & strSqlWhere
        If bolGetText Then
            ' Ward, book, page and line are cast to integers so '10' sorts after '9'. A
            ' non-numeric value in any of them makes the cast fail on SQL Server.
            strSql = strSql & " ORDER BY CAST(d.[d_tou] AS Integer) ASC"
            strSql = strSql & ",CAST(d.[d_bo] AS Integer) ASC"
            strSql = strSql & ",CAST(d.[d_pj] AS Integer) ASC"
            strSql = strSql & ",CAST(d.[d_gyo] AS Integer) ASC"
        End If
        strSql = strSql & ";"

        Return strSql
    End Function
    '詳細設定から選択リスト表示項目選択フラグ取得
    Public Function GetFlagShow(ByRef sqlConnection As SqlConnection, ByRef pErrMsg As String) As Int32()

        ' Reads only the four display flags for codes 1 to 4. The remaining out arguments are
        ' literals, so nothing is written back. Returns Nothing, with pErrMsg from the read, when
        ' the settings table cannot be loaded.
        Return GetSettingDetailed(sqlConnection, True, pErrMsg, Int32.MinValue, Nothing, Int32.MinValue)

    End Function
    '詳細設定から選択リスト表示項目選択フラグ取得
    Public Function GetFlagShowAndUseKey(ByRef sqlConnection As SqlConnection, ByRef pErrMsg As String, ByRef pUseBookNumber As Int32, ByRef pUseTownCode As Integer, ByRef pUseAddCodeEda As Integer) As Int32()

        ' Same lookup with bolOnlyFlagShow False, so the three use-key values are read as well,
        ' defaulting to 1. Max page, log folder and date style are read into temporaries and
        ' discarded.
        Return GetSettingDetailed(sqlConnection, False, pErrMsg, Int32.MinValue, Nothing, Int32.MinValue, pUseBookNumber, pUseTownCode, pUseAddCodeEda)

    End Function
    '一覧表示データキャッシュ取得
    Private Sub GetListSave()

    End Sub
    '詳細設定から一覧情報ログ出力フォルダー取得
    Public Function GetOutputFileDir(ByRef pFileDir As String, ByRef pInfoMsg As String) As String

        ' The return value carries the database error and pInfoMsg carries folder problems, so
        ' callers must check both.
        Dim pErrMsg As String = Nothing

        ' Uses its own connection just for the settings read and disposes it right away.
        Dim objConnection As SqlConnection = CreateConnection()
        Dim strSql As DataTable = GetTableSetting(objConnection, pErrMsg)
        objConnection.Dispose()
        objConnection = Nothing

        ' On a failed settings read, pFileDir is left exactly as the caller passed it.
        If strSql Is Nothing Then Return pErrMsg

        pFileDir = Nothing

        Dim FormatGG As DateTimeFormatInfo = GetFormatGG()
        Dim intCode As Int32
        ' Every row is scanned. If Code 43 appears more than once with a non-null value, the last
        ' one wins; rows whose Code does not parse as an integer are skipped.
        For intIndex As Integer = 0 To strSql.Rows.Count - 1
            If Not (IsDBNull(strSql.Rows(intIndex)("Value"))) Then
                If TryIntegerParse(strSql.Rows(intIndex)("Code").ToString, FormatGG, intCode) Then
                    Select Case intCode
                        Case 43
                            pFileDir = strSql.Rows(intIndex)("Value").ToString
                    End Select
                End If
            End If
        Next

        strSql.Clear()
        strSql.Dispose()
        strSql = Nothing

        ' Checks run in order: not set, not an existing directory, then normalisation to a full
        ' path. If GetFullPath throws, pFileDir keeps the unnormalised value and the message is
        ' set.
        If pFileDir Is Nothing Then
            pInfoMsg = "出力先が指定されていません。"
        ElseIf Not (IO.Directory.Exists(pFileDir)) Then
            pInfoMsg = "使用できない出力先が指定されています。"
        Else
            Try
                pFileDir = System.IO.Path.GetFullPath(pFileDir)
            Catch ex As Exception
                pInfoMsg = "使用できない出力先が指定されています。"
            End Try
        End If

        ' pErrMsg starts as Nothing here and is only changed by GetTableSetting, so a success may
        ' return Nothing rather than an empty string.
        Return pErrMsg
    End Function
    '同条件で選管持ち出し用（関連データ除外）一覧データ取得SQL生成
    Public Function GetPersonalSql(ByRef strSqlWhere As String, ByRef intEntryCount As Integer) As String

        ' Full columns with the translation joins but without the four flag columns. intEntryCount
        ' becomes the 台帳番号 literal on every row.
        Return GetDataSql(strSqlWhere, True, False, True, intEntryCount)

    End Function
    '抽出結果、条件該当数取得SQL生成
    Public Function GetListStateDataSql() As String
        ' Produces four expressions aliased 条件該当0 to 条件該当3, e.g. "(CASE WHEN (d.[d_dv] = '1') THEN
        ' 1 ELSE 0 END)AS[条件該当0]". ShowList_SetList reads the columns by these exact names.
        Dim strSql As String = GetListStateSql(0) & "AS[条件該当" & CShort(FLAG_SHOW_INDEX_DV該当).ToString & "]"

        strSql = strSql & "," & GetListStateSql(1) & "AS[条件該当" & CShort(FLAG_SHOW_INDEX_十一条該当).ToString & "]"
        strSql = strSql & "," & GetListStateSql(2) & "AS[条件該当" & CShort(FLAG_SHOW_INDEX_抹消者該当).ToString & "]"
        strSql = strSql & "," & GetListStateSql(3) & "AS[条件該当" & CShort(FLAG_SHOW_INDEX_転出者該当).ToString & "]"

        Return strSql
    End Function
    '抽出結果、条件該当数取得SQL生成
    Private Function GetListStateSql(ByRef intFlagShowIndex As Integer) As String

        ' Returns a CASE expression yielding 1 when the row meets the flag's condition and 0
        ' otherwise. Codes are compared as quoted strings, so a stored '011' would not match code
        ' 11.
        Dim strSql As String = Nothing
        Select Case intFlagShowIndex
            Case FLAG_SHOW_INDEX_DV該当
                strSql = "(CASE"
                strSql = strSql & " WHEN (d.[d_dv] = '1') THEN 1"
                strSql = strSql & " ELSE 0 END)"
            Case FLAG_SHOW_INDEX_十一条該当
                strSql = "(CASE"
                strSql = strSql & " WHEN (d.[d_sjiu1] = '" & CODE_CHANGES_十一条.ToString & "') THEN 1"
                strSql = strSql & " ELSE 0 END)"
            Case FLAG_SHOW_INDEX_抹消者該当
                strSql = "(CASE"
                ' Example output: d.[d_sjiu2] IN('35','31','33').
                strSql = strSql & " WHEN (d.[d_sjiu2] IN('" & CODE_CHANGES_在外移転.ToString & "','" & CODE_CHANGES_誤載.ToString & "','" & CODE_CHANGES_四ヶ月抹消.ToString & "')) THEN 1"
                strSql = strSql & " ELSE 0 END)"
            Case FLAG_SHOW_INDEX_転出者該当
                strSql = "(CASE"
                strSql = strSql & " WHEN (d.[d_outjiu] IN('" & CODE_CHANGES_国外転出.ToString & "','" & CODE_CHANGES_県外転出.ToString & "','" & CODE_CHANGES_県内転出.ToString & "')) THEN 1"
                strSql = strSql & " ELSE 0 END)"
            ' Any index outside 0 to 3 returns an empty string, so callers must pass only
            ' FLAG_SHOW_INDEX values.
            Case Else
                strSql = String.Empty
        End Select

        Return strSql
    End Function
    '抽出結果、条件該当数取得SQL生成
    Public Function GetListStateWhereSql(ByRef intFlagShow As Integer(), Optional ByVal blnEmptyNotShow As Boolean = False) As String
        ' Builds a filter that excludes rows matching any hidden flag. DISPLAY adds nothing, EMPTY
        ' adds a term only when blnEmptyNotShow is True, and NONE or any other value requires the
        ' CASE expression to be 0.
        Dim strSql As String = String.Empty

        ' The array position is used as the flag index, so intFlagShow must have at most four
        ' entries.
        For intFlagIndex As Integer = 0 To intFlagShow.Length - 1
            Dim bolWhere As Boolean = False
            Select Case intFlagShow(intFlagIndex)
                Case FLAG_VIEW_DISPLAY
                Case FLAG_VIEW_EMPTY
                    bolWhere = blnEmptyNotShow
                Case Else
                    bolWhere = True
            End Select
            If bolWhere Then
                ' Flags {0,1,2,0} with blnEmptyNotShow False give the DV term "=0 AND" the 転出者
                ' term "=0". The result has no leading WHERE or AND, and an empty string means no
                ' restriction.
                If strSql.Length > 0 Then strSql = strSql & " AND "
                strSql = strSql & GetListStateSql(intFlagIndex) & "=0"
            End If
        Next

        Return strSql
    End Function
    '入力された数値番号取得
    Protected Function GetSearchNumber(ByVal intIndex As Integer) As Integer
        ' Fetches FormatGG once and delegates. GetSearchNumbers calls the two-argument form
        ' directly to share a single format object.
        Return GetSearchNumber(intIndex, GetFormatGG)

    End Function
    '入力された数値番号取得
    Protected Function GetSearchNumber(ByVal intIndex As Integer, ByRef dtfFormatGG As DateTimeFormatInfo) As Integer
        ' Int32.MinValue is returned for an index outside 0 to 3 and when the line box is Nothing.
        ' Otherwise the result is whatever TryIntegerParse leaves in intNumber.
        Dim intNumber As Int32 = Int32.MinValue
        Select Case intIndex
            Case enmTargetNumberKind.投票区
                TryIntegerParse(mTxtWard.Text, dtfFormatGG, intNumber)
            Case enmTargetNumberKind.簿冊
                TryIntegerParse(mTxtBook.Text, dtfFormatGG, intNumber)
            Case enmTargetNumberKind.頁
                TryIntegerParse(mTxtPage.Text, dtfFormatGG, intNumber)
            Case enmTargetNumberKind.行
                ' Only the line box is optional; the other three are read without a Nothing check.
                If Not (mTxtLine Is Nothing) Then
                    TryIntegerParse(mTxtLine.Text, dtfFormatGG, intNumber)
                End If
        End Select
        Return intNumber

    End Function
    '入力された数値設定番号取得
    Protected Function GetSearchNumberCode(ByVal intIndex As Integer) As String

        ' Reads the box for intIndex and converts its number to a code in one step.
        Return GetSearchNumberCode(intIndex, GetSearchNumber(intIndex))

    End Function
    '入力された数値設定番号取得
    Protected Function GetSearchNumberCode(ByVal intIndex As Integer, ByVal numNumber As Integer) As String
        ' Converts a number to its code through GetCodeValueSetting, using the digit setting for
        ' that kind. Ward and book accept 0 and up, while page and line need 1 and up. Anything
        ' below, including MinValue from an empty box, yields an empty string.
        Dim strCode As String = String.Empty

        Select Case intIndex
            Case enmTargetNumberKind.投票区
                If numNumber >= 0 Then strCode = GetCodeValueSetting(numNumber.ToString, mPlaceCodeWard)
            Case enmTargetNumberKind.簿冊
                If numNumber >= 0 Then strCode = GetCodeValueSetting(numNumber.ToString, mPlaceNumBook)
            Case enmTargetNumberKind.頁
                If numNumber >= 1 Then strCode = GetCodeValueSetting(numNumber.ToString, mPlaceNumPage)
            Case enmTargetNumberKind.行
                If numNumber >= 1 Then strCode = GetCodeValueSetting(numNumber.ToString, mPlaceNumLine)
        End Select

        Return strCode
    End Function
    '入力された数値設定コード取得
    Protected Function GetSearchNumberCodes() As String()

        ' Reads all four boxes, then converts each number to its code.
        Return GetSearchNumberCodes(GetSearchNumbers)

    End Function
    '入力された数値設定コード取得
    Protected Function GetSearchNumberCodes(ByVal numNumbers As Integer()) As String()
        ' New String(3) allocates four slots, one per enmTargetNumberKind value 0 to 3. numNumbers
        ' must therefore have at least four entries.
        Dim strCodes As String() = New String(3) {}
        For intIndex As Integer = 0 To strCodes.Length - 1
            strCodes(intIndex) = GetSearchNumberCode(intIndex, numNumbers(intIndex))
        Next

        Return strCodes

    End Function
    '入力された数値番号取得
    Protected Function GetSearchNumbers() As Integer()
        Dim FormatGG As DateTimeFormatInfo = GetFormatGG()

        ' Reads the four boxes in kind order (ward, book, page, line), sharing one FormatGG.
        Dim numNumbers As Integer() = New Integer(3) {}
        For intIndex As Integer = 0 To numNumbers.Length - 1
            numNumbers(intIndex) = GetSearchNumber(intIndex, FormatGG)
        Next

        Return numNumbers
    End Function

    '入力された町丁目コード取得
    Protected Function GetSearchTownCode() As String

        ' The town code is trimmed and narrowed with StrConv Narrow, so full-width ０１ becomes 01,
        ' before being passed to GetCodeValueSetting with mPlaceCodeTown. Blank input returns an
        ' empty string.
        Dim strCode As String = mTxtTown.Text.Trim
        If strCode.Length > 0 Then _
            strCode = GetCodeValueSetting(StrConv(strCode, VbStrConv.Narrow), mPlaceCodeTown)

        Return strCode
    End Function
    '一覧セッション保持整数値取得
    Public Function GetSessionInt(ByVal strName As String) As Int32
        Return 0
    End Function
    '一覧セッション保持文字列値取得
    Public Function GetSessionStr(ByVal strName As String) As String
        Return Nothing
    End Function
    '詳細設定から選択リスト表示項目選択フラグ詳細取得
    Private Function GetSettingDetailed(ByRef sqlConnection As SqlConnection, ByRef bolOnlyFlagShow As Boolean, ByRef pErrMsg As String, ByRef pMaxPage As Integer, ByRef pDirListLog As String, ByRef pDateStyle As Integer) As Int32()

        ' Passes MinValue literals for the three use-key outputs. Because they are literals passed
        ' ByRef, whatever is read into them is discarded.
        Return GetSettingDetailed(sqlConnection, bolOnlyFlagShow, pErrMsg, pMaxPage, pDirListLog, pDateStyle, Int32.MinValue, Int32.MinValue, Int32.MinValue)

    End Function
    '詳細設定から選択リスト表示項目選択フラグ詳細取得
    Private Function GetSettingDetailed(ByRef sqlConnection As SqlConnection, ByRef bolOnlyFlagShow As Boolean, ByRef pErrMsg As String, ByRef pMaxPage As Integer, ByRef pDirListLog As String, ByRef pDateStyle As Integer, ByRef pUseBookNumber As Int32, ByRef pUseTownCode As Integer, ByRef pUseAddCodeEda As Integer) As Int32()

        ' Loads vSENCOM_詳細設定 and looks up rows by numeric Code through a DataView. Returns Nothing
        ' when the table cannot be read, and the out parameters are then untouched.
        Dim intFlagShow As Int32() = Nothing

        Dim strSql As DataTable = GetTableSetting(sqlConnection, pErrMsg)
        If Not (strSql Is Nothing) Then
            Dim FormatGG As DateTimeFormatInfo = GetFormatGG()
            Dim dtvData As DataView = New DataView(strSql)

            ' DataView.Find searches on the Sort column, so Sort must be set to Code before any
            ' Find.
            dtvData.Sort = "Code"
            ' All four flags default to FLAG_VIEW_NONE (0), so a missing setting hides rows that
            ' match that condition.
            intFlagShow = New Int32() {0, 0, 0, 0}
            For intIndex As Integer = 0 To intFlagShow.Length - 1
                intFlagShow(intIndex) = FLAG_VIEW_NONE
            Next
            Dim intFound As Int32 = dtvData.Find(CShort(1))
            ' Setting codes 1 to 4 fill flag slots 0 to 3.
            If intFound >= 0 Then TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, intFlagShow(0))
            intFound = dtvData.Find(CShort(2))
            If intFound >= 0 Then TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, intFlagShow(1))
            intFound = dtvData.Find(CShort(3))
            If intFound >= 0 Then TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, intFlagShow(2))
            intFound = dtvData.Find(CShort(4))
            If intFound >= 0 Then TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, intFlagShow(3))

            ' The extended settings below are read only when bolOnlyFlagShow is False; otherwise
            ' those out parameters keep their incoming values.
            If bolOnlyFlagShow = False Then
                ' Max page stays Int32.MinValue without code 11. Code 41 gives the list-log
                ' folder, which is Nothing when missing or null.
                pMaxPage = Int32.MinValue
                intFound = dtvData.Find(CShort(11))
                If intFound >= 0 Then TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, pMaxPage)
                pDirListLog = Nothing
                intFound = dtvData.Find(CShort(41))
                If intFound >= 0 Then
                    If Not (IsDBNull(strSql.Rows(intFound)("Value"))) Then pDirListLog = strSql.Rows(intFound)("Value").ToString
                End If

                ' The date style defaults to ONECHAR_DOT and is overridden by code 71.
                pDateStyle = FLAG_DATE_ONECHAR_DOT
                intFound = dtvData.Find(CShort(71))
                If intFound >= 0 Then
                    If Not (IsDBNull(strSql.Rows(intFound)("Value"))) Then
                        TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, pDateStyle)
                    End If
                End If

                ' The three use-key values each default to 1 and are overridden by codes 81, 82
                ' and 83 respectively.
                pUseBookNumber = 1
                intFound = dtvData.Find(CShort(81))
                If intFound >= 0 Then
                    If Not (IsDBNull(strSql.Rows(intFound)("Value"))) Then
                        TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, pUseBookNumber)
                    End If
                End If

                pUseTownCode = 1
                intFound = dtvData.Find(CShort(82))
                If intFound >= 0 Then
                    If Not (IsDBNull(strSql.Rows(intFound)("Value"))) Then
                        TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, pUseTownCode)
                    End If
                End If

                pUseAddCodeEda = 1
                intFound = dtvData.Find(CShort(83))
                If intFound >= 0 Then
                    If Not (IsDBNull(strSql.Rows(intFound)("Value"))) Then
                        TryIntegerParse(strSql.Rows(intFound)("Value").ToString, FormatGG, pUseAddCodeEda)
                    End If
                End If
            End If

            ' The view and table are released here; only the flag array leaves the method.
            dtvData.Dispose()
            dtvData = Nothing
            strSql.Clear()
            strSql.Dispose()
            strSql = Nothing
        End If

        Return intFlagShow
    End Function
    '翻訳テーブル取得SQL生成
    Public Function GetTableArea(ByRef sqlConnection As SqlConnection, ByVal intIndex As Integer, ByRef pErrMsg As String, Optional strFindCode As String = "") As DataTable
        ' Lists translation rows only for codes actually present in E_SENDAI under the current
        ' area filter. A GROUP BY query first collects the distinct codes, then the translation
        ' view is filtered to those codes.
        Dim strSql As String

        Dim intPlace As Integer = 0
        Dim strPadLeftCode As String
        Dim strLeftCode As String
        Dim bolExists As Boolean
        Dim strColumnTarget As String = String.Empty
        Dim strColumnCondition As String = String.Empty
        Dim strTableName As String = String.Empty
        ' Index 0 reads towns, optionally filtered by ward; index 1 reads wards, optionally
        ' filtered by town.
        Select Case intIndex
            Case TABLE_AREA_町丁目
                intPlace = mPlaceCodeTown
                strColumnTarget = "[d_maticd]"
                strColumnCondition = "[d_tou]"
                strTableName = "vSENCOM_町丁目"
            Case TABLE_AREA_投票区
                intPlace = mPlaceCodeWard
                strColumnTarget = "[d_tou]"
                strColumnCondition = "[d_maticd]"
                strTableName = "vSENCOM_投票区"
        End Select
        ' A negative digit setting falls back to a width of 1.
        If intPlace < 0 Then intPlace = 1
        ' With width 3, the pad text is '000' and the length is '3'. The filter compares
        ' RIGHT('000'+c_key,3), so key '5' becomes '005' and matches a stored code '005'.
        strPadLeftCode = "0".PadLeft(intPlace, "0"c)
        strLeftCode = intPlace.ToString

        strSql = "SELECT d." & strColumnTarget & " FROM E_SENDAI d"
        strSql = strSql & GetAreaSqlWhere()
        ' strFindCode restricts the query to one value of the other column. It is escaped with
        ' ToSqlText and joined with AND after GetAreaSqlWhere's WHERE.
        If strFindCode.Length > 0 Then strSql = strSql & " AND " & strColumnCondition & "='" & ToSqlText(strFindCode) & "'"
        strSql = strSql & " GROUP BY d." & strColumnTarget & ";"
        Dim dtlCode As DataTable = GetTable(strSql, sqlConnection, pErrMsg)
        ' If the first query fails, the method returns Nothing with pErrMsg as set by GetTable.
        If dtlCode Is Nothing Then Return Nothing

        bolExists = Not (dtlCode Is Nothing)

        strSql = "SELECT [c_key]AS[Value],[c_data]AS[Text] FROM " & strTableName
        ' Each distinct code is escaped and quoted. Padding the key on the view side lets unpadded
        ' keys match padded data codes.
        If dtlCode.Rows.Count > 0 Then
            strSql = strSql & " WHERE RIGHT('" & strPadLeftCode & "'+[c_key]," & strLeftCode & ") IN("
            For intIndex = 0 To dtlCode.Rows.Count - 1
                If intIndex > 0 Then strSql = strSql & ","
                strSql = strSql & "'" & ToSqlText(dtlCode.Rows(intIndex)(0).ToString) & "'"
            Next
            strSql = strSql & ")"
        Else
            ' With no codes present, the query falls back to rows whose c_hd is NULL, because SQL
            ' Server rejects an empty IN list.
            strSql = strSql & " WHERE [c_hd] IS NULL"
        End If
        strSql = strSql & " ORDER BY [c_key] ASC;"
        dtlCode.Dispose()
        dtlCode = Nothing
        Return GetTable(strSql, sqlConnection, pErrMsg)

    End Function
    '転出者異動事由テーブル取得SQL生成
    Public Function GetTableChanges(ByRef sqlConnection As SqlConnection, ByRef pErrMsg As String) As DataTable
        ' Value/Text pairs of change reasons, ordered by c_sb1. GetChangesText relies on this
        ' order when it keeps only the first match.
        Dim strSql As String = "SELECT [c_key]AS[Value],[c_data]AS[Text] FROM vSENCOM_異動事由 ORDER BY [c_sb1] ASC;"

        Return GetTable(strSql, sqlConnection, pErrMsg)

    End Function
    '詳細設定テーブル取得SQL生成
    Public Function GetTableSetting(ByRef sqlConnection As SqlConnection, ByRef pErrMsg As String) As DataTable
        ' c_key is cast to Integer as Code so GetSettingDetailed can find settings by number.
        ' Value is c_sb1 as stored, possibly NULL.
        Dim strSql As String = "SELECT CAST([c_key] AS Integer)AS[Code],[c_sb1]AS[Value] FROM vSENCOM_詳細設定 ORDER BY [c_key] ASC;"

        Return GetTable(strSql, sqlConnection, pErrMsg)

    End Function
    '翻訳テーブル取得SQL生成
    Public Function GetTableTranslate(ByRef sqlConnection As SqlConnection, ByVal intIndex As Integer, ByRef pErrMsg As String) As DataTable
        Dim strSql As String

        ' All three views return the same Value/Text shape, so ShowList_SetList_SetTranslate and
        ' ShowSampleList can treat them alike.
        strSql = "SELECT [c_key]AS[Value],[c_data]AS[Text]"
        Select Case intIndex
            Case TABLE_TRANS_性別
                strSql = strSql & " FROM vSENCOM_性別"
            Case TABLE_TRANS_続柄
                strSql = strSql & " FROM vSENCOM_続柄"
            Case TABLE_TRANS_属性
                strSql = strSql & " FROM vSENCOM_選挙人属性"
        End Select
        strSql = strSql & " ORDER BY [c_key] ASC;"

        Return GetTable(strSql, sqlConnection, pErrMsg)

    End Function

    '一覧表示データキャッシュ取得削除
    Private Sub RemoveListSave()
    End Sub
    '一覧表示データキャッシュ保持
    Private Sub SaveListSave()
    End Sub
    ''空欄値入力不可状態にしている数値入力欄状態、入力可能登録番号表示
    Protected Function SetInputNumberAreaMessage(ByVal bolIsChange As Boolean, ByVal intKind As Integer, ByVal strTown As String, ByVal strWard As String, ByVal strBook As String) As String
        ' Passes an empty page. For intKind 3 this produces the page prompt; for lower kinds it
        ' just omits the page filter.
        Return SetInputNumberAreaMessage(bolIsChange, intKind, strTown, strWard, strBook, String.Empty)
    End Function
    ''空欄値入力不可状態にしている数値入力欄状態、入力可能登録番号表示
    Protected Function SetInputNumberAreaMessage(ByVal bolIsChange As Boolean, ByVal intKind As Integer, ByVal strTown As String, ByVal strWard As String, ByVal strBook As String, ByVal strPage As String) As String

        ' intKind is one past the box just filled: 1 after the ward, 2 after the book, 3 after the
        ' page. It selects the session key and the next-level column whose available values are
        ' listed.
        Dim strSessionName As String = String.Empty
        Select Case intKind
            Case enmTargetNumberKind.投票区 + 1
                strSessionName = NAME_NUM_AREA_BOOK
            Case enmTargetNumberKind.簿冊 + 1
                strSessionName = NAME_NUM_AREA_PAGE
            Case enmTargetNumberKind.頁 + 1
                strSessionName = NAME_NUM_AREA_LINE
        End Select

        ' Prerequisites are checked in order: ward, then book, then page. The first missing one
        ' becomes the label text and no query runs. The book is required only when its box is
        ' visible and editable and intKind is 2 or more.
        Dim strMessage As String = String.Empty
        If String.IsNullOrEmpty(strWard) Then strMessage = "投票区に0以上の値を<br />入力してください。"
        If String.IsNullOrEmpty(strMessage) And mTxtBook.Visible And String.IsNullOrEmpty(strBook) Then
            If Not (mTxtBook.ReadOnly) Then
                If intKind >= enmTargetNumberKind.簿冊 + 1 Then strMessage = "簿冊に0以上の値を<br />入力してください。"
            End If
        End If
        If String.IsNullOrEmpty(strMessage) And String.IsNullOrEmpty(strPage) Then
            If intKind >= enmTargetNumberKind.頁 + 1 Then strMessage = "頁に0以上の値を<br />入力してください。"
        End If

        If strMessage.Length > 0 Then
            mLblInputNumberArea.Text = strMessage
            Return String.Empty
        End If

        ' Without a change, the label is restored from the session text saved by an earlier call,
        ' and no query runs.
        If Not (bolIsChange) Then
            mLblInputNumberArea.Text = GetSessionStr(strSessionName)
            Return String.Empty
        End If

        ' Opens a dedicated connection built with mEntryCount; it is closed below on both success
        ' and failure.
        Dim sqlConnection As SqlConnection = CreateConnection(mEntryCount)
        Dim strErr As String = OpenConnection(sqlConnection)
        Dim bolExec As Boolean = (strErr.Length = 0)

        Dim dtlValue As DataTable = Nothing
        If bolExec Then

            ' Column of the next level, cast to integer so values group and sort numerically.
            Dim strTarget As String = String.Empty
            Select Case intKind
                Case enmTargetNumberKind.投票区 + 1
                    strTarget = "CAST(d.[d_bo] AS Integer)"
                Case enmTargetNumberKind.簿冊 + 1
                    strTarget = "CAST(d.[d_pj] AS Integer)"
                Case enmTargetNumberKind.頁 + 1
                    strTarget = "CAST(d.[d_gyo] AS Integer)"
            End Select

            Dim strSql As String = "SELECT " & strTarget & "AS[Value] FROM E_SENDAI d "
            strSql = strSql & GetAreaSqlWhere()
            ' Each non-empty parent value narrows the query after escaping. The >-1 term keeps
            ' only non-negative values.
            If strTown.Length > 0 Then strSql = strSql & " AND d.[d_maticd]='" & ToSqlText(strTown) & "'"
            If strWard.Length > 0 Then strSql = strSql & " AND d.[d_tou]='" & ToSqlText(strWard) & "'"
            If strBook.Length > 0 Then strSql = strSql & " AND d.[d_bo]='" & ToSqlText(strBook) & "'"
            If strPage.Length > 0 Then strSql = strSql & " AND d.[d_pj]='" & ToSqlText(strPage) & "'"
            strSql = strSql & " AND " & strTarget & ">-1"
            strSql = strSql & " GROUP BY " & strTarget
            strSql = strSql & " ORDER BY " & strTarget & "ASC;"
            dtlValue = GetTable(strSql, sqlConnection, strErr)

            bolExec = Not (dtlValue Is Nothing)
        End If

        If bolExec Then
            Dim intDataEntryStart As Int32 = Int32.MinValue
            Dim intDataEntry As Int32 = Int32.MinValue
            Dim intDataEmpty As Int32 = Int32.MinValue
            ' Compresses the sorted distinct values into ranges. A gap starts a new item after
            ' '，', and a run of consecutive numbers is closed with '～' and its last value.
            ' Example: 1,2,3,5,7,8 gives 1～3，5，7～8.
            For intIndex As Integer = 0 To dtlValue.Rows.Count - 1
                intDataEntry = DirectCast(dtlValue.Rows(intIndex)("Value"), Int32)
                ' The first value always starts an item, because intDataEntryStart begins at
                ' Int32.MinValue.
                If intDataEntry > (intDataEntryStart + 1) Then
                    If intDataEmpty >= 0 Then
                        ' A run is closed only when it spans more than one row since the last item
                        ' start; a single value stays alone.
                        If intIndex - intDataEmpty > 1 Then strMessage = strMessage & "～" & intDataEntryStart.ToString
                    End If
                    If strMessage.Length > 0 Then strMessage = strMessage & "，"
                    strMessage = strMessage & intDataEntry.ToString

                    intDataEmpty = intIndex
                Else
                    ' A run still open at the last row is closed with that row's value.
                    If intIndex = dtlValue.Rows.Count - 1 Then
                        strMessage = strMessage & "～" & intDataEntry.ToString
                    End If
                End If
                intDataEntryStart = intDataEntry
            Next

            ' The suffix names the level just listed, e.g. "1～3，5頁まで" after a book. When no values
            ' exist, the label says only blank is valid.
            If strMessage.Length > 0 Then
                Select Case intKind
                    Case enmTargetNumberKind.投票区 + 1
                        mLblInputNumberArea.Text = strMessage & "簿冊まで"
                    Case enmTargetNumberKind.簿冊 + 1
                        mLblInputNumberArea.Text = strMessage & "頁まで"
                    Case enmTargetNumberKind.頁 + 1
                        mLblInputNumberArea.Text = strMessage & "行まで"
                End Select
            Else
                mLblInputNumberArea.Text = "空欄のみ有効"
            End If
            ' Saved under the kind's session key so a later call with bolIsChange False can show
            ' it without querying.
            SaveSessionStr(strSessionName, mLblInputNumberArea.Text)
            dtlValue.Dispose()
            dtlValue = Nothing
        End If
        CloseConnection(sqlConnection)
        sqlConnection = Nothing

        ' Returns an empty string on success and when only a prompt was shown; otherwise it
        ' returns the connection or query error text.
        If bolExec Then
            Return String.Empty
        Else
            Return strErr
        End If

    End Function
    ''一覧レイアウト設定
    Public Function SetListLayout(ByRef pConnection As SqlConnection, ByRef State As Int16) As String
        Return Nothing
    End Function
    '一覧セッション保持整数値書込
    Public Sub SaveSessionInt(ByVal strName As String, ByVal intValue As Int32)

    End Sub
    '一覧セッション保持文字列値書込
    Public Sub SaveSessionStr(ByVal strName As String, ByVal strValue As String)

    End Sub
    '一覧情報ログ出力フォルダー設定
    Private Function SetLogDir() As String
        Return Nothing
    End Function
    '一覧表示
    Public Function ShowList(ByVal strSQLWhere As String, ByVal bolAllShow As Boolean, ByVal bolAllEntry As Boolean, ByVal intPageCount As Integer, ByRef intSampling() As Integer, ByRef strLogData() As String, ByRef pInfoMsg As String, Optional ByVal strCssNameAdd As String = "", Optional ByVal strCssNameAddPage As String = "") As String
        Return Nothing
    End Function
    '一覧データ表示件数制限チェック
    Private Function ShowList_CheckDataCount(ByRef intNowCount As Integer, ByRef intNewCount As Integer, ByRef intLimitCount As Integer, ByRef pInfoMsg As String) As Boolean
        '処理データ数チェックのため抽出データ数加算
        Dim bolNext As Boolean = ((intNowCount + intNewCount) <= intLimitCount)
        ' When the limit is exceeded, the caller's running count is reset to 0 through ByRef.
        ' Example: 9,990 so far plus 20 new against 10,000 returns False.
        If Not (bolNext) Then
            pInfoMsg = "検索結果が " & intLimitCount.ToString("#,0", CultureInfo.InvariantCulture) & " 件を超えています。検索条件を確認してください。"
            intNowCount = 0
        End If
        Return bolNext

    End Function
    '一覧データ取得SQL生成
    Private Function ShowList_GetListSql(ByRef strSqlWhere As String, ByRef intEntryCount As Integer) As String

        ' Full columns with the flag columns but no joins. The display texts are filled in memory
        ' afterwards by ShowList_SetList_SetTranslate.
        Return GetDataSql(strSqlWhere, True, True, False, intEntryCount)

    End Function
    '条件句用検索項目文字列生成
    Private Function ShowList_GetWhereValue(ByRef pValue As Object, ByRef Place As Int32) As String
        ' Builds the comparison tail for one key column. DBNull becomes " IS NULL" because "=
        ' NULL" never matches in SQL; otherwise the value is passed through GetCodeValueSetting
        ' with Place, escaped and quoted.
        If IsDBNull(pValue) Then
            Return " IS NULL"
        Else
            Return "='" & ToSqlText(GetCodeValueSetting(pValue.ToString, Place)) & "'"
        End If
    End Function
    '一覧表示
    Private Function ShowList_SetList(ByRef dltData As DataTable, ByRef dtlChanges As DataTable, ByRef dtlTown As DataTable, ByRef dvwTown As DataView, ByRef dtlTrans As DataTable(), ByRef dvwTrans As DataView(), ByRef intFlagShow As Integer(), ByRef strMarkText As String(), ByVal intCount As Integer(), ByRef intLimitDataCount As Integer) As String

        ' Decides which fetched rows are cached and in what order. It either walks every row, or
        ' steps through them for sampling, while honouring each row's display flags and the row
        ' limit shared through mListDataCount.
        Dim pInfoMsg As String = String.Empty

        ' No rows: nothing is cached and an empty message is returned.
        If dltData.Rows.Count < 1 Then Return String.Empty

        ' In mode 3, intCount holds (0) how many rows to show, (1) a start position that counts
        ' from 1, and (2) the step. A step larger than the row count is refused.
        If mInspectWay = 3 Then
            If dltData.Rows.Count < intCount(2) Then Return "抽出間隔が大きすぎます。"

            ' A start beyond the row count wraps by repeated subtraction. With 10 rows and start
            ' 23: 23, 13, 3, then 2 after the decrement below, which is the third row.
            If dltData.Rows.Count < intCount(1) Then
                Do While intCount(1) >= dltData.Rows.Count
                    intCount(1) = intCount(1) - dltData.Rows.Count
                Loop
            End If
        End If

        Dim FormatJP As DateTimeFormatInfo = GetFormatJP()
        Dim FormatGG As DateTimeFormatInfo = GetFormatGG()

        ' In other modes every row is shown: no cap, starting at row 0, step 1.
        If mInspectWay <> 3 Then
            intCount(0) = Int32.MaxValue
            intCount(1) = 0
            intCount(2) = 1
        Else
            intCount(1) = intCount(1) - 1
            If intCount(1) < 0 Then intCount(1) = 0
        End If


        Dim intDataCount As Integer = dltData.Rows.Count
        Dim intViewCount As Integer = 0
        Dim intRow As Integer
        ' bolSetData marks rows already handled, so no row is cached twice when the stepping wraps
        ' around.
        Dim bolSetData As Boolean() = New Boolean(intDataCount - 1) {}
        For intRow = 0 To bolSetData.Length - 1
            bolSetData(intRow) = False
        Next

        ' Classifies each row from its flag columns. The first matching flag set to NONE hides the
        ' row (0) and one set to EMPTY makes it a blank entry (2). Matches on DISPLAY flags are
        ' passed over, and unmatched rows stay DISPLAY.
        Dim intSample As Integer() = New Integer(dltData.Rows.Count - 1) {}
        Dim intFlagItem As Integer
        For intRow = 0 To dltData.Rows.Count - 1
            intSample(intRow) = FLAG_VIEW_DISPLAY
            For intFlagItem = 0 To intFlagShow.Length - 1
                ' CBool reads the 0/1 CASE columns, so the data must come from a query built with
                ' bolGetState True.
                If CBool(dltData.Rows(intRow)("条件該当" & intFlagItem.ToString)) Then
                    Select Case intFlagShow(intFlagItem)
                        Case FLAG_VIEW_NONE
                            intSample(intRow) = 0
                            Exit For
                        Case FLAG_VIEW_EMPTY
                            intSample(intRow) = FLAG_VIEW_EMPTY
                            Exit For
                    End Select
                End If
            Next
        Next

        ' Caps the number to show at the row count.
        If intCount(0) > intDataCount Then intCount(0) = intDataCount

        ' Starting one step before the start makes the first pass land on the start row. Example:
        ' start 0, step 3, 10 rows and count 4 visit rows 0, 3, 6 and 9.
        Dim intStart As Integer = intCount(1) - intCount(2)
        intRow = intStart
        Dim bolNextContinue As Boolean = True
        Dim intViewContinue As Integer
        ' intDataCount drops by one for each hidden or blank row consumed, so viewCount reaching
        ' it means every displayable row has been cached.
        Do While intViewCount < intDataCount And intViewCount < intCount(0) And bolNextContinue
            intStart = intStart + intCount(2)
            ' Positions past the end wrap back to the front, as in a modulo.
            Do While intStart >= dltData.Rows.Count
                intStart = intStart - dltData.Rows.Count
            Loop

            intRow = intStart

            ' A hidden or blank row at the stepped position is consumed here. A blank row is saved
            ' as an empty entry, subject to the limit; a hidden row is only marked. Either way it
            ' stops counting toward intDataCount.
            If bolSetData(intRow) = False And intSample(intRow) <> FLAG_VIEW_DISPLAY Then

                If intSample(intRow) = FLAG_VIEW_EMPTY Then
                    bolNextContinue = (mListDataCount < intLimitDataCount)
                    If bolNextContinue Then
                        ShowList_SetList_SaveEmptyRow(dltData.Rows(intRow))
                        mListDataCount = mListDataCount + 1
                    End If
                End If

                If bolNextContinue Then
                    bolSetData(intRow) = True
                    intDataCount = intDataCount - 1
                End If
            End If

            ' Then walks forward to the next displayable, unhandled row, wrapping at the end. The
            ' counter stops the walk after two wraps, so it ends even when no such row is left.
            intViewContinue = 0
            Do While (bolSetData(intRow) Or intSample(intRow) <> FLAG_VIEW_DISPLAY) And intViewContinue < 2 And bolNextContinue
                intRow = intRow + 1

                If intRow = dltData.Rows.Count Then
                    intRow = 0
                    intViewContinue = intViewContinue + 1
                End If
            Loop

            ' The row found is translated and saved, and it counts against the limit through
            ' mListDataCount.
            If bolSetData(intRow) = False And bolNextContinue Then
                bolNextContinue = (mListDataCount < intLimitDataCount)
                If bolNextContinue Then
                    ShowList_SetList_SetTranslate(dltData.Rows(intRow), dtlTown, dvwTown, dtlTrans, dvwTrans)
                    ShowList_SetList_SaveDataRow(dltData.Rows(intRow), strMarkText, dtlChanges, FormatJP, FormatGG)
                    mListDataCount = mListDataCount + 1
                End If

                ' Only displayable rows are marked and added to the shown total.
                If intSample(intRow) = FLAG_VIEW_DISPLAY Then
                    bolSetData(intRow) = True
                    intViewCount = intViewCount + 1
                End If
            End If

            ' When the limit stops the pass, the message reports the limit with invariant grouping
            ' and the running count is reset to 0.
            If bolNextContinue = False Then
                If mListDataCount >= intLimitDataCount Then
                    pInfoMsg = "検索結果が " & intLimitDataCount.ToString("#,0", CultureInfo.InvariantCulture) & " 件を超えています。検索条件を確認してください。"
                    mListDataCount = 0
                End If
            End If

        Loop

        ' After a pass that was not stopped by the limit, and with something cached, the current
        ' page's ArrayList is passed to WriteSaveData.
        If mListSave.Count > 0 And bolNextContinue Then WriteSaveData(DirectCast(mListSave(mListPage), ArrayList))

        Return pInfoMsg
    End Function
    '一覧表示キャッシュ保持空白行
    Private Sub ShowList_SetList_SaveEmptyRow(ByRef dtrRow As DataRow)
        ' Delegates with bolEmpty True; only the row is passed, with no marks, changes or formats.
        ShowList_SetList_SaveDataRow(True, dtrRow, Nothing, Nothing, Nothing, Nothing)
    End Sub
    '一覧表示転写値設定
    Private Sub ShowList_SetList_SetTranslate(ByRef dtrRow As DataRow, ByRef dtlTown As DataTable, ByRef dvwTown As DataView, ByRef dtlTrans As DataTable(), ByRef dvwTrans As DataView())
        ' Fills the display texts from the code columns: town through dvwTown, and sex,
        ' relationship and attribute through dvwTrans indexed by TABLE_TRANS. The index from Find
        ' is used on the table's Rows, so each view must list rows in its table's order. An
        ' unknown code leaves the empty text, and any exception is swallowed.
        Try
            Dim intFind As Integer = dvwTown.Find(dtrRow("町丁目コード"))
            If intFind >= 0 Then dtrRow("町丁目") = dtlTown.Rows(intFind)("Text")

            intFind = dvwTrans(TABLE_TRANS_性別).Find(dtrRow("性別コード"))
            If intFind >= 0 Then dtrRow("性別") = dtlTrans(TABLE_TRANS_性別).Rows(intFind)("Text")

            intFind = dvwTrans(TABLE_TRANS_続柄).Find(dtrRow("続柄コード"))
            If intFind >= 0 Then dtrRow("続柄") = dtlTrans(TABLE_TRANS_続柄).Rows(intFind)("Text")

            intFind = dvwTrans(TABLE_TRANS_属性).Find(dtrRow("属性コード"))
            If intFind >= 0 Then dtrRow("属性") = dtlTrans(TABLE_TRANS_属性).Rows(intFind)("Text")

        Catch ex As Exception

        End Try

    End Sub

    '一覧表示キャッシュ保持
    Private Sub ShowList_SetList_SaveDataRow(ByRef bolEmpty As Boolean, ByRef dtrRow As DataRow, ByRef strMarkText As String(), ByRef dtlChanges As DataTable, ByRef FormatJP As DateTimeFormatInfo, ByRef FormatGG As DateTimeFormatInfo)


    End Sub
    '一覧表示キャッシュ保持
    Private Sub ShowList_SetList_SaveDataRow(ByRef dtrRow As DataRow, ByRef strMarkText As String(), ByRef dtlChanges As DataTable, ByRef FormatJP As DateTimeFormatInfo, ByRef FormatGG As DateTimeFormatInfo)

        ' Delegates with bolEmpty False so the full row is saved.
        ShowList_SetList_SaveDataRow(False, dtrRow, strMarkText, dtlChanges, FormatJP, FormatGG)

    End Sub
    '一覧表示キャッシュ保持ラベル表示日付文字列生成
    Private Function ShowList_SetList_SaveDataRow_GetDateText(ByRef DateValue As DateTime, ByRef FormatJP As DateTimeFormatInfo) As String

        Return Nothing
    End Function

    ''一覧表示キャッシュ保持テーブル列設定
    Private Sub ShowList_SetList_SaveDataRow_SetSaveTable()
    End Sub

    '抽出条件ログ出力
    Private Function WriteConditionLog(ByVal strData As String(), ByRef datTime As DateTime) As String

        ' Appends one comma-separated line per call, but only when logging is on and there is
        ' data. Errors are returned as text rather than thrown.
        If Not (IsLogger()) Then Return String.Empty

        If strData Is Nothing Then Return String.Empty
        If strData.Length < 1 Then Return String.Empty

        Dim strError As String = SetLogDir()
        If strError.Length > 0 Then Return strError

        ' strData alternates name and value; every even element (0, 2, …) is wrapped in brackets.
        ' The caller's array is changed in place.
        For intIndex As Integer = 0 To strData.Length - 1 Step 2
            strData(intIndex) = "[" & strData(intIndex) & "]"
        Next

        ' The file name is "SC" followed by the apply day, apply count and inspect count joined by
        ' '_', with the counts zero-padded to three digits. Apply count 5 and inspect count 12
        ' give "…_005_012.log".
        Dim strMode As String() = New String(2) {mApplyDayString, mApplyCount.ToString("000"), mInspectCount.ToString("000")}
        Dim pathFile As String = System.IO.Path.Combine(mDirListLog, "SC" & String.Join("_", strMode) & ".log")
        Try
            ' Opens in append mode with Shift_JIS encoding. The line starts with the same three
            ' parts, then the start day, the time as HHmmss, the entry count and the bracketed
            ' data.
            Using objStream As New System.IO.StreamWriter(pathFile, True, System.Text.Encoding.GetEncoding("shift-jis"))
                objStream.WriteLine(String.Join(",", strMode) & "," & mStartDayString & "," & datTime.ToString("HHmmss", GetFormatGG) & "," & mEntryCount.ToString & "," & String.Join(",", strData))
                objStream.Close()
            End Using
        Catch ex As Exception
            ' An exception with an empty message is replaced by a fixed text, so a failure is
            ' never reported as an empty string.
            strError = ex.Message
            If strError.Length = 0 Then strError = "抽出条件ログの出力中にエラーが発生しました。"
        End Try

        Return strError
    End Function

    '一覧表示ログ出力
    Private Function WriteListLog() As String

    End Function

    ''--サンプル表示用
    Public Function ShowSampleList(ByVal intDataCount As Integer) As String
        ' Builds intDataCount preview rows from fixed filler values plus random birth years, and
        ' saves them through the normal save path as one page. It reads only code and translation
        ' tables, never person records.
        Dim intIndex As Integer
        Dim sqlConnection As SqlConnection
        Dim strErr As String
        Dim bolExec As Boolean = True

        strErr = String.Empty
        sqlConnection = CreateConnection()
        Try
        ' The open happens inside Try, so Finally closes the connection even if a later step
        ' throws.
        strErr = OpenConnection(sqlConnection)
        bolExec = (strErr.Length = 0)

        Dim FormatJP As DateTimeFormatInfo
        Dim FormatGG As DateTimeFormatInfo
        '生成規約
        If bolExec Then
            strErr = SetListLayout(sqlConnection, 0)
            bolExec = (strErr.Length = 0)
        End If


        If bolExec Then
            ' Only the date style is kept, in mDateStyle; the other out values are literals and
            ' are discarded.
            Call GetSettingDetailed(sqlConnection, False, strErr, Int32.MinValue, Nothing, mDateStyle)
            bolExec = (strErr.Length = 0)
        End If

        If bolExec Then
            Dim datNow As DateTime = DateTime.Now
            FormatJP = GetFormatJP()
            FormatGG = GetFormatGG()

            Dim objRandom As Random = New Random

            ' Starts a fresh cache at page 0 with a row count of 0.
            mListSave = New ArrayList
            mListPage = 0
            mListDataCount = 0
            ' Uses the same column names as GetDataSql's text query, minus the raw 性別/属性 codes and
            ' the flag columns. Everything is String except the view time and the ledger number.
            Dim dtlData As DataTable = New DataTable
            dtlData.Columns.Add("自治体コード", Type.GetType("System.String"))
            dtlData.Columns.Add("投票区", Type.GetType("System.String"))
            dtlData.Columns.Add("簿冊番号", Type.GetType("System.String"))
            dtlData.Columns.Add("頁番号", Type.GetType("System.String"))
            dtlData.Columns.Add("行番号", Type.GetType("System.String"))
            dtlData.Columns.Add("カナ氏名", Type.GetType("System.String"))
            dtlData.Columns.Add("漢字氏名", Type.GetType("System.String"))
            dtlData.Columns.Add("性別", Type.GetType("System.String"))
            dtlData.Columns.Add("生年月日", Type.GetType("System.String"))
            dtlData.Columns.Add("個人番号", Type.GetType("System.String"))
            dtlData.Columns.Add("世帯コード", Type.GetType("System.String"))
            dtlData.Columns.Add("続柄コード", Type.GetType("System.String"))
            dtlData.Columns.Add("続柄", Type.GetType("System.String"))
            dtlData.Columns.Add("町丁目コード", Type.GetType("System.String"))
            dtlData.Columns.Add("町丁目", Type.GetType("System.String"))
            dtlData.Columns.Add("現住所1", Type.GetType("System.String"))
            dtlData.Columns.Add("現住所2", Type.GetType("System.String"))
            dtlData.Columns.Add("属性", Type.GetType("System.String"))
            dtlData.Columns.Add("転出異動日", Type.GetType("System.String"))
            dtlData.Columns.Add("選管異動日1", Type.GetType("System.String"))
            dtlData.Columns.Add("選管異動日2", Type.GetType("System.String"))
            dtlData.Columns.Add("住基異動日", Type.GetType("System.String"))
            dtlData.Columns.Add("転出異動事由", Type.GetType("System.String"))
            dtlData.Columns.Add("選管異動事由1", Type.GetType("System.String"))
            dtlData.Columns.Add("選管異動事由2", Type.GetType("System.String"))
            dtlData.Columns.Add("住基異動事由", Type.GetType("System.String"))
            dtlData.Columns.Add("異動先自治体コード", Type.GetType("System.String"))
            dtlData.Columns.Add("異動先住所1", Type.GetType("System.String"))
            dtlData.Columns.Add("異動先住所2", Type.GetType("System.String"))
            dtlData.Columns.Add("閲覧日時", Type.GetType("System.DateTime"))
            dtlData.Columns.Add("台帳番号", Type.GetType("System.Int32"))

            ' drSample holds the filler values copied into every generated row.
            Dim drSample As DataRow = dtlData.NewRow

            drSample("自治体コード") = "00000"
            drSample("投票区") = "00"
            drSample("簿冊番号") = "00"
            drSample("頁番号") = "000"
            drSample("行番号") = "000"
            drSample("カナ氏名") = "###### ######"
            drSample("漢字氏名") = "○○○ ○○○"
            drSample("性別") = String.Empty
            drSample("生年月日") = "00000101"
            drSample("個人番号") = "00000000000"
            drSample("世帯コード") = "0000000000"
            drSample("続柄コード") = "0000"
            drSample("続柄") = String.Empty
            drSample("町丁目コード") = "000000"
            drSample("町丁目") = "○○○町"
            drSample("現住所1") = "○○○町○○番○○号"
            drSample("現住所2") = "○○○○○○"
            drSample("属性") = String.Empty

            drSample("転出異動日") = "00000000"
            drSample("選管異動日1") = "00000000"
            drSample("選管異動日2") = "00000000"
            drSample("住基異動日") = "00000000"
            drSample("転出異動事由") = String.Empty
            drSample("選管異動事由1") = String.Empty
            drSample("選管異動事由2") = String.Empty
            drSample("住基異動事由") = String.Empty
            drSample("異動先自治体コード") = String.Empty
            drSample("異動先住所1") = String.Empty
            drSample("異動先住所2") = String.Empty
            drSample("閲覧日時") = datNow
            drSample("台帳番号") = 0

            Call LoginClear()
            mEntryDay = datNow

            ' For town (0) and ward (1), the filler code becomes as many zeros as the last key's
            ' length. A last key of '123' makes the ward '000'. Errors from GetTableArea are not
            ' reported because pErrMsg is Nothing.
            For intIndex = 0 To 1
                Dim strPlace As DataTable = GetTableArea(sqlConnection, intIndex, Nothing)
                If Not (strPlace Is Nothing) Then
                    If strPlace.Rows.Count > 0 Then
                        Dim strCode As String = New StringBuilder().Append("0"c, strPlace.Rows(strPlace.Rows.Count - 1)("Value").ToString.Trim.Length).ToString
                        If intIndex = 0 Then
                            drSample("町丁目コード") = strCode
                        Else
                            drSample("投票区") = strCode
                        End If
                    End If
                    strPlace.Clear()
                    strPlace.Dispose()
                    strPlace = Nothing
                End If
            Next
            Dim dtlTown As DataTable
            ' Three translation tables indexed by TABLE_TRANS, each cycled through with its own
            ' counter in intCount.
            Dim dtlTrans As DataTable() = New DataTable(2) {}
            Dim intCount As Integer() = New Integer(2) {}

            For intIndex = 0 To dtlTrans.Length - 1
                dtlTrans(intIndex) = GetTableTranslate(sqlConnection, intIndex, Nothing)
            Next
            ' dtlTown here holds the change-reason table. It is used below for the move-out fields
            ' and passed to the save path as the changes table.
            dtlTown = GetTableChanges(sqlConnection, strErr)

            ' One row object is reused and overwritten on every iteration, and it is never added
            ' to dtlData.
            Dim drData As DataRow = dtlData.NewRow

            For intData As Integer = 0 To intDataCount - 1
                For intIndex = 0 To dtlData.Columns.Count - 1
                    drData(intIndex) = drSample(intIndex)
                Next

                ' The birth date is 1 January of a year 20 to 99 years back, since Random.Next
                ' excludes its upper bound.
                intIndex = objRandom.Next(20, 100)
                drData("生年月日") = (datNow.Year - intIndex).ToString("0000") & "0101"

                ' Each translation table is cycled round-robin, so sample rows show varying texts.
                ' Each counter wraps to 0 at its table's row count.
                For intIndex = 0 To dtlTrans.Length - 1
                    If Not (dtlTrans(intIndex) Is Nothing) Then
                        If dtlTrans(intIndex).Rows.Count > 0 Then
                            If intCount(intIndex) >= dtlTrans(intIndex).Rows.Count Then intCount(intIndex) = 0
                            Select Case intIndex
                                Case TABLE_TRANS_性別
                                    drData("性別") = dtlTrans(intIndex).Rows(intCount(intIndex))("Text").ToString
                                Case TABLE_TRANS_続柄
                                    drData("続柄コード") = dtlTrans(intIndex).Rows(intCount(intIndex))("Value").ToString
                                    drData("続柄") = dtlTrans(intIndex).Rows(intCount(intIndex))("Text").ToString
                                Case TABLE_TRANS_属性
                                    drData("属性") = dtlTrans(intIndex).Rows(intCount(intIndex))("Text").ToString
                            End Select
                            intCount(intIndex) = intCount(intIndex) + 1
                        End If
                    End If
                Next

                ' Even rows get a move-out: rows 0, 4, 8 use reason code 12 and rows 2, 6, 10 use
                ' code 13. Each gets a date 15 to 89 days back and a filler destination. Odd rows
                ' keep the empty reason fields.
                If intData Mod 2 = 0 Then
                    If Not (dtlTown Is Nothing) Then
                        Dim intFlagChange As Integer = intData Mod 4
                        Dim intFindCode As Integer
                        If intFlagChange = 0 Then
                            intFindCode = 12
                        Else
                            intFindCode = 13
                        End If
                        Dim intCode As Integer
                        ' The reason is applied only if that code exists in the reason table; the
                        ' first row parsing to it wins.
                        For intIndex = 0 To dtlTown.Rows.Count - 1
                            intCode = 0
                            If TryIntegerParse(dtlTown.Rows(intIndex)("Value").ToString, FormatGG, intCode) Then
                                If intCode = intFindCode Then
                                    drData("転出異動事由") = dtlTown.Rows(intIndex)("Value").ToString
                                    drData("転出異動日") = datNow.AddDays(-(objRandom.Next(15, 90))).ToString("yyyyMMdd", FormatGG)
                                    drData("異動先自治体コード") = "00000"
                                    Select Case intFindCode
                                        Case 12
                                            drData("異動先住所1") = "□□県□□市□□□町□□番□□号"
                                            drData("異動先住所2") = "□□□□□□"
                                        Case 13
                                            drData("異動先住所1") = "△△市△△△町△△番△△号"
                                            drData("異動先住所2") = "△△△△△△"
                                    End Select
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If

                ' Sample rows carry no mark texts, so strMarkText is Nothing.
                Call ShowList_SetList_SaveDataRow(drData, Nothing, dtlTown, FormatJP, FormatGG)
            Next
            ' The page at mListPage is written out, then the cache is dropped with ClearListSave.
            Call WriteSaveData(DirectCast(mListSave(mListPage), ArrayList))
            Call ClearListSave()
            dtlData.Clear()
            dtlData.Dispose()
            dtlData = Nothing
            For intIndex = 0 To dtlTrans.Length - 1
                If Not (dtlTrans(intIndex) Is Nothing) Then
                    dtlTrans(intIndex).Clear()
                    dtlTrans(intIndex).Dispose()
                    dtlTrans(intIndex) = Nothing
                End If
            Next
            dtlTrans = Nothing
            intCount = Nothing
            If Not (dtlTown Is Nothing) Then
                dtlTown.Clear()
                dtlTown.Dispose()
                dtlTown = Nothing
            End If

        End If
        Finally
        ' Runs on every path, so the connection is closed even after an exception.
        CloseConnection(sqlConnection)
        sqlConnection = Nothing
        End Try

        ' strErr was last assigned by GetTableChanges, so a reason-table error is returned even
        ' when the rows were generated.
        Return strErr

    End Function

    '一覧情報ログ出力
    Private Sub WriteSaveData(ByRef pDataSave As ArrayList)


    End Sub

    'SQL文字列値エスケープ
    Private Function ToSqlText(ByVal strValue As String) As String
        ' Doubles single quotes so the value can sit inside '…' in SQL text; a'b becomes a''b.
        ' Nothing is returned unchanged.
        If strValue Is Nothing Then Return strValue
        Return strValue.Replace("'", "''")
    End Function


    ''' <summary>
    ''' Kinds of numeric input, in the order of the four boxes. Values 0 to 3 double as array
    ''' indexes in GetSearchNumbers and GetSearchNumberCodes, and each value plus one is the intKind
    ''' for SetInputNumberAreaMessage.
    ''' </summary>
    Protected Enum enmTargetNumberKind
        投票区 = 0
        簿冊 = 1
        頁 = 2
        行 = 3
        NONE = Int32.MinValue
    End Enum

End Class
