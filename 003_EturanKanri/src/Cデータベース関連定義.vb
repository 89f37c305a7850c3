' Builds SQL fragments and converts ADODB field values for the rest of the program. Table and
' function names are qualified with database names read lazily from gobjIni情報 by
' InitializeTableName, which every table and function accessor calls first. The GetDB* helpers
' turn field values, including Nothing and DBNull, into typed values with a chosen fallback. The
' GetSql* and GetWhere* helpers compose WHERE clauses whose target codes depend on the government
' name and on the system mode, which is either 1 or any other value. SetSqlPay must run before
' SQL_PAY_FIXED or SQL_PAY_CHILD are used, because it fills their CASE templates from lookup
' tables.
Option Explicit On
Option Strict On

Imports ADODB
Partial Public Class Cデータベース関連定義

#Region "0/1変換関連"

    '給付額区分の全てに設定する計算式 $Pattern$ には各区分で指定されたCase～Thenの式が入る
    Private Const SQL_PAY_PATTERN As String = "WHEN '$Code$' THEN $Value$"

    'SQL側で使用する場合用意(データベースから取得の際に使用)
    Public Const DEFAULT_TRUE_VALUE As String = "1"
    ''' <summary>
    ''' Database-side encoding of a Boolean as "1" for true and "0" for false, for tables that
    ''' follow the 0/1 convention.
    ''' </summary>
    Public Const DEFAULT_FALSE_VALUE As String = "0"

    '0/1変換を使わないテーブル(データベースから取得の際に使用)
    Public Const ACCEPT_TRUE_VALUE As String = "0"
    ''' <summary>
    ''' Inverted pair for tables that do not follow the 0/1 convention: here "0" means true and "1"
    ''' means false.
    ''' </summary>
    Public Const ACCEPT_FALSE_VALUE As String = "1"

    '給付額区分に設定する計算式.SQL側で使用する場合用意.$Pattern$には各区分で指定されたCase～Thenの式が入る
    '例：WHEN '4' THEN 40000 
    Friend SQL_PAY_FIXED As String = String.Empty
    ''' <summary>
    ''' Instance fields that stay empty until SetSqlPay copies the shared base templates into them
    ''' and substitutes the loaded WHEN clauses; reading them earlier yields an empty expression.
    ''' </summary>
    Friend SQL_PAY_CHILD As String = String.Empty

    '固定の計算式を作成
    Friend Shared SQL_SERVER_NOW As String = "GETDATE()"
    ''' <summary>
    ''' Converting GETDATE() to text in style 111 (yyyy/mm/dd) and back to datetime drops the time
    ''' of day, giving the server's current date at midnight.
    ''' </summary>
    Friend Shared SQL_SERVER_DATE As String = "CONVERT(datetime,CONVERT(nvarchar," & SQL_SERVER_NOW & ",111),111)"

    ''' <summary>
    ''' These column references assume the person table is aliased as p in the surrounding query.
    ''' </summary>
    Friend Shared SQL_PAY_FIXED_FIELD As String = "p.[定額給付額区分]"
    Friend Shared SQL_PAY_CHILD_FIELD As String = "p.[子育て給付金フラグ]"
    ''' <summary>
    ''' $Pattern$ is the placeholder that SetSqlPay replaces with the space-separated WHEN clauses;
    ''' any code not listed falls to ELSE 0.
    ''' </summary>
    Friend Shared SQL_PAY_FIXED_BASE As String = "(CASE " & SQL_PAY_FIXED_FIELD & " $Pattern$ ELSE 0 END)"
    Friend Shared SQL_PAY_CHILD_BASE As String = "(CASE " & SQL_PAY_CHILD_FIELD & " $Pattern$ ELSE 0 END)"

#End Region

    ' クエリ発行先のデータベース名(例：[ドロップダウンリスト])
    Private DBNAME_ACCEPT As String = Nothing
    ''' <summary>
    ''' Each database prefix stays Nothing until InitializeTableName fills it, and then holds the
    ''' name with a trailing ".dbo." so a bracketed table name can be appended directly.
    ''' </summary>
    Private DBNAME_RECIPIENT As String = Nothing
    Private DBNAME_MEMO As String = Nothing
    Private DBNAME_RECIPIENT_R As String = Nothing
    Private DBNAME_RECIPIENT_K As String = Nothing
    ' SQL関数の定義
    Private DBFUNCTION_CHAR_TO_DATE As String = Nothing
    ''' <summary>
    ''' Function call templates in which "*" marks where the field name is substituted.
    ''' </summary>
    Private DBFUNCTION_GET_CHANGES_TEXT As String = Nothing

    ''' <summary>
    ''' Reads the first row of the reference-date lookup view, by ascending key, and returns its
    ''' date. A query failure, exception, empty result or unreadable value leaves the fixed default
    ''' in place, and failures are also shown to the user.
    ''' </summary>
    Friend Function GetDateDatum() As Date
        Dim DefaultValue As Date = New Date(2014, 1, 1)
        Dim SQL As String = "SELECT TOP 1 [翻訳１]AS[Date] FROM " & TableAccept("v項目名_基準日") & " ORDER BY [キー１] ASC;"
        Dim AcceptDate As Date = Nothing
        Dim RS As RecordSet = Nothing
        Dim Success As Boolean = gobjDB.RsSelect(SQL, RS, 60)
        If Success Then
            Try
                If Not RS.EOF Then
                    ' GetDBDate returns Nothing for null or blank values, which the check below
                    ' treats the same as having no row.
                    AcceptDate = GetDBDate(RS.Fields("Date").Value)
                End If
            Catch ex As Exception
                mdlメイン.メッセージ表示_エラー("基準日の情報取得中にエラーが発生しました。" & ex.Message, "")
                Success = False
            Finally
                ' The recordset is closed on both the normal path and the exception path of the
                ' read.
                RS.Close()
            End Try
        Else
            mdlメイン.メッセージ表示_エラー("基準日の情報取得中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If
        RS = Nothing
        ' Nothing for a Date is its minimum value, so comparing with Nothing tells a missing date
        ' apart from a real one.
        If Success And Not AcceptDate = Nothing Then
            DefaultValue = AcceptDate
        End If
        Return DefaultValue
    End Function

    ''' <summary>
    ''' Converts a field to a single Char, returning the null character (Nothing) for Nothing,
    ''' DBNull or an empty string.
    ''' </summary>
    Friend Function GetDBChar(ByVal Value As Object) As Char
        If Value Is Nothing Then
            Return Nothing
        End If
        If IsDBNull(Value) Then
            Return Nothing
        End If
        Dim strValue As String = Value.ToString()
        Select Case strValue.Length
            Case 0
                Return Nothing
            Case 1
                Return strValue.Chars(0)
            Case Else
                ' Longer values are trimmed and must then be exactly one character, so " 1 "
                ' yields '1', while "12" makes Char.Parse throw a FormatException.
                Return Char.Parse(strValue.Trim())
        End Select
    End Function

    ''' <summary>
    ''' Returns Nothing (Date.MinValue) for null or blank input. Date values pass through,
    ''' eight-character strings are tried as yyyyMMdd, and everything else goes to C日付.Parse,
    ''' including eight-character strings that fail.
    ''' </summary>
    Friend Function GetDBDate(Value As Object) As Date
        If Value Is Nothing Then Return Nothing
        If IsDBNull(Value) Then Return Nothing
        If TypeOf (Value) Is Date Then
            Return CType(Value, Date)
        End If
        Dim strValue As String = Value.ToString().Trim()
        If String.IsNullOrEmpty(strValue) Then Return Nothing
        If strValue.Length = 8 Then
            '８桁の数字のようならまず yyyyMMdd の形式で読み込む
            Dim dteValue As Date = Nothing
            Try
                Dim intY, intM, intD As Integer
                ' NumberStyles.None accepts digits only, so a sign, space or separator among the
                ' eight characters throws and sends the value on to C日付.Parse. An out-of-range
                ' month or day does the same through the Date constructor.
                intY = Integer.Parse(strValue.Substring(0, 4), Globalization.NumberStyles.None)
                intM = Integer.Parse(strValue.Substring(4, 2), Globalization.NumberStyles.None)
                intD = Integer.Parse(strValue.Substring(6, 2), Globalization.NumberStyles.None)
                dteValue = New Date(intY, intM, intD)
            Catch ex As Exception
                dteValue = Nothing
            End Try
            ' Only a successful yyyyMMdd parse returns here.
            If Not dteValue = Nothing Then Return dteValue
        End If
        Return C日付.Parse(strValue)
    End Function

    ''' <summary>
    ''' Long.MinValue acts as the "no value" marker for callers; GetSqlWhereFamilyPerson, for
    ''' example, skips the household condition when it receives it.
    ''' </summary>
    Friend Function GetDBLong(Value As Object) As Long
        Return GetDBLong(Value, Long.MinValue)
    End Function

    ''' <summary>
    ''' Nothing, DBNull, and empty or whitespace-only strings give lngNullValue. Anything else goes
    ''' through CType, so a non-numeric string throws an InvalidCastException.
    ''' </summary>
    Friend Function GetDBLong(Value As Object, ByRef lngNullValue As Long) As Long
        If Value Is Nothing Then Return lngNullValue
        If IsDBNull(Value) Then Return lngNullValue
        If TypeOf Value Is String Then
            Dim strValue As String = CStr(Value)
            If String.IsNullOrEmpty(strValue) Then Return lngNullValue
            If String.IsNullOrEmpty(strValue.Trim()) Then Return lngNullValue
        End If
        Return CType(Value, Long)
    End Function

    ''' <summary>
    ''' Integer.MinValue marks no value, and GetDBProgressCode relies on this to keep nulls from
    ''' matching an enum member.
    ''' </summary>
    Friend Function GetDBInteger(Value As Object) As Integer
        Return GetDBInteger(Value, Integer.MinValue)
    End Function

    Friend Function GetDBInteger(Value As Object, ByRef intNullValue As Integer) As Integer
        If Value Is Nothing Then Return intNullValue
        If IsDBNull(Value) Then Return intNullValue
        If TypeOf Value Is String Then
            Dim strValue As String = CStr(Value)
            If String.IsNullOrEmpty(strValue) Then Return intNullValue
            If String.IsNullOrEmpty(strValue.Trim()) Then Return intNullValue
        End If
        ' Follows the same rule as GetDBLong: blanks return the fallback, and other values are
        ' converted with CType, which throws on non-numeric text.
        Return CType(Value, Integer)
    End Function

    ''' <summary>
    ''' Holds all defined ProgressCode values, read once per instance for the lookup in
    ''' GetDBProgressCode.
    ''' </summary>
    Private mProgressCodeValues() As Integer = CType([Enum].GetValues(GetType(ProgressCode)), Integer())

    ''' <summary>
    ''' Maps a stored integer to a ProgressCode member. A value that matches no member but lies in
    ''' 90 through 99 becomes 保留P, and anything else, including null, becomes Fault.
    ''' </summary>
    Friend Function GetDBProgressCode(Value As Object) As ProgressCode
        Dim intValue As Integer = GetDBInteger(Value)

        For intLoop As Integer = 0 To mProgressCodeValues.Length - 1
            ' Members whose value equals Integer.MaxValue or Integer.MinValue are never matched,
            ' so a null field, which GetDBInteger turns into Integer.MinValue, cannot map to such
            ' a member.
            If mProgressCodeValues(intLoop) = Integer.MaxValue Then Continue For
            If mProgressCodeValues(intLoop) = Integer.MinValue Then Continue For
            If intValue = mProgressCodeValues(intLoop) Then
                Return CType(intValue, ProgressCode)
            End If
        Next

        ' For example, 95 returns 保留P if it is not itself a member, while 100 or 150 return Fault.
        If intValue >= 90 And intValue < 100 Then
            Return ProgressCode.保留P  '90台は保留として扱う
        End If

        Return ProgressCode.Fault
    End Function

    Friend Function GetDBString(Value As Object) As String
        Return GetDBString(Value, String.Empty)
    End Function

    ''' <summary>
    ''' Only Nothing and DBNull give the fallback; an empty string from the database is returned as
    ''' is.
    ''' </summary>
    Friend Function GetDBString(Value As Object, ByRef strNullValue As String) As String
        If Value Is Nothing Then Return strNullValue
        If IsDBNull(Value) Then Return strNullValue
        Return Value.ToString()
    End Function

    ''' <summary>
    ''' Reads the government name from the lookup view row whose key is '1'. Returns an empty string
    ''' when the query fails, throws, finds no row or finds an empty name.
    ''' </summary>
    Friend Function GetGovernmentName() As String
        Dim Value As String = String.Empty
        Dim SQL As String = "SELECT [翻訳１]AS[Name] FROM " & TableAccept("v項目名_自治体") & " WHERE [キー1] = '1';"
        Dim AcceptValue As String = Nothing
        Dim RS As RecordSet = Nothing
        Dim Success As Boolean = gobjDB.RsSelect(SQL, RS, 60)
        If Success Then
            Try
                If Not RS.EOF Then
                    AcceptValue = GetDBString(RS.Fields("Name").Value)
                End If
            Catch ex As Exception
                mdlメイン.メッセージ表示_エラー("自治体名の情報取得中にエラーが発生しました。" & ex.Message, "")
                Success = False
            Finally
                RS.Close()
            End Try
        Else
            mdlメイン.メッセージ表示_エラー("自治体名の情報取得中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If
        RS = Nothing
        If Success And Not String.IsNullOrEmpty(AcceptValue) Then
            Value = AcceptValue
        End If
        Return Value
    End Function

    '辞退チェックボックスでの取込み・リスト作成有りに対応 20150206
    Friend Function GetNotReachDBValue(ByRef bolNotReach As Boolean) As Char
        ' IIf yields "1" or "0" as Object, and CType turns that one-character string into a Char,
        ' so true gives '1' and false gives '0'.
        Return CType(IIf(bolNotReach, "1", "0"), Char)
    End Function

    '出力するDB側には西暦を前提とする
    Friend Function GetSqlDateValue(Value As Date) As String
        ' Produces a quoted Western-calendar literal in the yyyy/MM/dd form through C日付.西暦変換.
        Return "'" & C日付.西暦変換(Value, "yyyy/MM/dd") & "'"
    End Function

    Friend Function GetSqlDateValueString(Value As Date) As String
        ' Same as GetSqlDateValue but without separators, for columns that hold yyyyMMdd text.
        Return "'" & C日付.西暦変換(Value, "yyyyMMdd") & "'"
    End Function

    Friend Function GetSqlDateTimeValue(Value As Date) As String
        ' Includes the time down to milliseconds, for datetime comparisons.
        Return "'" & C日付.西暦変換(Value, "yyyy/MM/dd HH:mm:ss.FFF") & "'"
    End Function

    ''' <summary>
    ''' Wraps a field in the recipient database's date-conversion function by replacing "*" in the
    ''' template; for a field x this gives the recipient prefix followed by
    ''' ASFN_日付変換(x,'gggyy年MM月dd日',0).
    ''' </summary>
    Friend Function GetSqlFieldCharToDate(ByRef FieldName As String) As String
        Call InitializeTableName()
        Return DBFUNCTION_CHAR_TO_DATE.Replace("*", FieldName)
    End Function

    Friend Function GetSqlFieldGetChangesText(ByRef FieldName As String) As String
        Call InitializeTableName()
        Return DBFUNCTION_GET_CHANGES_TEXT.Replace("*", FieldName)
    End Function

    Friend Function GetSqlFieldName(ByRef FieldName As String) As String
        ' Brackets the name so that columns with Japanese characters or spaces can be used in SQL
        ' text.
        Return "[" & FieldName & "]"
    End Function

    Friend Function GetSqlStringValue(Value As String) As String
        ' Doubles embedded single quotes before quoting, so a'b becomes 'a''b'.
        Return "'" & Value.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' 対象者区分を取得
    ''' </summary>
    ''' <param name="strGovernmentName">対象自治体名称</param>
    ''' <returns>対象者区分</returns>
    ''' <remarks>
    ''' 世帯主を表すデータを返す。
    ''' </remarks>
    Friend Function GetSqlValueHouseholderPerson(ByRef strGovernmentName As String, ByRef strHouseholderCode As String) As String
        ' These overloads fill in gSystemMode and an empty table prefix as needed, then delegate
        ' to the four-argument overload.
        Return GetSqlValueHouseholderPerson(strGovernmentName, gSystemMode, String.Empty, strHouseholderCode)
    End Function

    Friend Function GetSqlValueHouseholderPerson(ByRef strGovernmentName As String, ByRef strTableName As String, ByRef strHouseholderCode As String) As String
        Return GetSqlValueHouseholderPerson(strGovernmentName, gSystemMode, strTableName, strHouseholderCode)
    End Function


    Friend Function GetSqlValueHouseholderPerson(ByRef strGovernmentName As String, intSystemMode As Integer, ByRef strHouseholderCode As String) As String
        Return GetSqlValueHouseholderPerson(strGovernmentName, intSystemMode, String.Empty, strHouseholderCode)
    End Function

    '************************************
    '世帯主があったか？のSQL文
    '************************************
    Friend Function GetSqlWhereFamilyPerson(ByRef strGovernmentName As String, ByRef intFamilyCode As Long) As String
        ' These overloads supply an empty table prefix and gSystemMode before calling the full
        ' version.
        Return GetSqlWhereFamilyPerson(strGovernmentName, intFamilyCode, String.Empty)
    End Function

    Friend Function GetSqlWhereFamilyPerson(ByRef strGovernmentName As String, ByRef intFamilyCode As Long, ByRef strTableName As String) As String
        Return GetSqlWhereFamilyPerson(strGovernmentName, gSystemMode, intFamilyCode, strTableName)
    End Function

    ''' <summary>
    ''' Builds a WHERE fragment: an optional household-code condition, joined by AND to a
    ''' parenthesized OR of the target-person condition and LIKE tests on the judgement-history
    ''' column. strTableName is pasted directly in front of each bracketed column, so it must carry
    ''' its own trailing dot, such as "p.".
    ''' </summary>
    Friend Function GetSqlWhereFamilyPerson(ByRef strGovernmentName As String, intSystemMode As Integer, ByRef intFamilyCode As Long, ByRef strTableName As String) As String
        Dim SQL As String = String.Empty

        ' Long.MinValue means no household code was given, so the fragment starts directly with
        ' the parenthesized group.
        If Not intFamilyCode = Long.MinValue Then
            SQL = strTableName & "[世帯コード]=" & intFamilyCode.ToString()

            Select Case strGovernmentName
                ' For this government, the household-code condition alone is returned and the
                ' target-person tests are skipped. Without a household code, it falls through to
                ' the full condition.
                Case "市川市"
                    Return SQL
            End Select
        End If

        If Not String.IsNullOrEmpty(SQL) Then SQL &= " AND "
        SQL = SQL & "(" & GetSqlWhereTargetPerson(strGovernmentName, intSystemMode, strTableName)

        '「回収対象者」に表示している対象者区分に登録があるか？
        Dim strTargetPersonField As String
        Select Case intSystemMode
            Case 1
                strTargetPersonField = strTableName & "[子育て給付判定履歴]"
            Case Else
                strTargetPersonField = strTableName & "[臨時給付判定履歴]"
        End Select
        ' Joining the kinds with the LIKE separator and then wrapping both ends builds one LIKE
        ' per kind; with kinds {"1","2"} and field F this becomes F LIKE '%1%' OR F LIKE '%2%'.
        Dim strTargetPersonKind As String = String.Join("%' OR " & strTargetPersonField & " LIKE '%", GetTargetPersonKind(strGovernmentName, intSystemMode))
        strTargetPersonKind = strTargetPersonField & " LIKE '%" & strTargetPersonKind & "%'"
        ' With mode 0, prefix "p.", household code 5 and a government not handled specially, the
        ' result is p.[世帯コード]=5 AND (p.[定額給付額区分]IN('1','2') OR p.[臨時給付判定履歴] LIKE '%1%' OR
        ' p.[臨時給付判定履歴] LIKE '%2%').
        SQL = SQL & " OR " & strTargetPersonKind & ")"

        Return SQL
    End Function

    Friend Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String) As String
        ' These overloads default the system mode to gSystemMode and the table prefix to empty.
        Return GetSqlWhereTargetPerson(strGovernmentName, gSystemMode, String.Empty)
    End Function

    Friend Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String, ByRef strTableName As String) As String
        Return GetSqlWhereTargetPerson(strGovernmentName, gSystemMode, strTableName)
    End Function

    Friend Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String, intSystemMode As Integer) As String
        Return GetSqlWhereTargetPerson(strGovernmentName, intSystemMode, String.Empty)
    End Function

    ''' <summary>
    ''' Mode 1 tests the child-rearing flag column and every other mode tests the fixed payment
    ''' class column, each against an IN list from GetTargetPersonKind.
    ''' </summary>
    Friend Function GetSqlWhereTargetPerson(ByRef strGovernmentName As String, intSystemMode As Integer, ByRef strTableName As String) As String
        Select Case intSystemMode
            Case 1
                Return strTableName & "[子育て給付金フラグ]IN('" & String.Join("','", GetTargetPersonKind(strGovernmentName, intSystemMode)) & "')"
            Case Else
                '越谷のみ特例処理を追加
                Select Case strGovernmentName
                    Case "越谷市"
                        ' For this government the householder row also counts as a target,
                        ' whatever its class. The IN test is therefore ORed with the relationship
                        ' name and parenthesized so it stays correct when combined with other
                        ' conditions.
                        Return "(" & strTableName & "[定額給付額区分]IN('" & String.Join("','", GetTargetPersonKind(strGovernmentName, intSystemMode)) & "') OR " & strTableName & "[続柄名]='世帯主')"
                    Case Else
                        Return strTableName & "[定額給付額区分]IN('" & String.Join("','", GetTargetPersonKind(strGovernmentName, intSystemMode)) & "')"
                End Select
        End Select
    End Function

    ''' <summary>
    ''' 対象者区分を取得
    ''' </summary>
    ''' <param name="strGovernmentName">対象自治体名称</param>
    ''' <returns>対象者区分</returns>
    ''' <remarks>
    ''' 「1」「2」‥‥を返す
    ''' </remarks>
    Friend Function GetTargetPersonKind(ByRef strGovernmentName As String, intSystemMode As Integer) As String()
        ' The codes are strings because callers quote them in IN lists and LIKE patterns.
        Select Case intSystemMode
            Case 1
                Return {"1", "2"}
            Case Else
                Select Case strGovernmentName
                    Case "越谷市"
                        Return {"1", "2"}
                    Case "佐倉市", "市川市"
                        ' These two governments add class "3"; mode 1 and all other governments
                        ' use only "1" and "2".
                        Return {"1", "2", "3"}
                    Case Else
                        Return {"1", "2"}
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Returns field/value pairs as rows of a two-column array, with column 0 the field name and
    ''' column 1 the value. Between governments the pairs differ only in order, while mode 1 puts
    ''' the child-rearing flag pair first.
    ''' </summary>
    Friend Function GetWhereHouseholderPerson(ByRef strGovernmentName As String, intSystemMode As Integer, ByRef strHouseholderCode As String) As String(,)
        Select Case intSystemMode
            Case 1
                Return {{"子育て給付金フラグ", "1"}, {"続柄コード", strHouseholderCode}, {"扶養主フラグ", "FN"}}
            Case Else
                '弘前・上尾
                Select Case strGovernmentName
                    Case "弘前市", "上尾市"
                        '扶養主フラグが設定されていること
                        Return {{"扶養主フラグ", "FN"}, {"続柄コード", strHouseholderCode}}
                    Case Else
                        Return {{"続柄コード", strHouseholderCode}, {"扶養主フラグ", "FN"}}
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Decides whether a record with this progress code may be counted in the payment total. The
    ''' Case checks run first, so 4 to 6 are always allowed and 7 and 8 never are.
    ''' </summary>
    Friend Function IsUnlockPaySum(intProgressCode As Integer) As Boolean
        Select Case intProgressCode
            Case 4, 5, 6
                Return True
            Case 7, 8
                'もともと処理に含まれていない
                Return False
        End Select

        If intProgressCode >= 10 And intProgressCode <= 18 Then
            '機種依存文字変換以降の処理では発行できない
            Return False
        End If
        ' The test is strictly greater than 90, so 90 itself reaches the final True, as do 3 and
        ' 9, while 91 returns False.
        If intProgressCode > 90 Then
            '停止中、調査中など処理を止めている状態は計上できない
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds SQL_PAY_FIXED and SQL_PAY_CHILD from their base templates and the lookup tables.
    ''' Resetting them first restores $Pattern$, so the method can be called again to reload.
    ''' </summary>
    Friend Sub SetSqlPay()
        '仕切りSQL文

        SQL_PAY_FIXED = SQL_PAY_FIXED_BASE
        SQL_PAY_CHILD = SQL_PAY_CHILD_BASE
        Dim bolError As Boolean = False

        ' Pass 0 reads the fixed payment classes and pass 1 the child-rearing classes; both passes
        ' share the error flag.
        For intKind As Integer = 0 To 1
            Dim SQL As String = "SELECT [キー１]AS[Code],[翻訳２]AS[Value] FROM "
            Select Case intKind
                Case 0
                    SQL &= TableAccept("v項目名_定額給付額区分")
                Case 1
                    SQL &= TableAccept("v項目名_子育て給付金区分")
            End Select
            SQL &= " ORDER BY [キー１] ASC;"

            Dim RS As RecordSet = Nothing
            Dim Success As Boolean = gobjDB.RsSelect(SQL, RS, 60)
            If Success Then
                Try
                    Dim PayPattern As String = String.Empty
                    Do While Not RS.EOF
                        If Not String.IsNullOrEmpty(PayPattern) Then
                            PayPattern &= " "
                        End If
                        ' Each row adds WHEN 'code' THEN value, with the value inserted unquoted
                        ' as an SQL expression. Rows ('1', 100) and ('2', 50) give (CASE
                        ' p.[定額給付額区分] WHEN '1' THEN 100 WHEN '2' THEN 50 ELSE 0 END).
                        PayPattern &= SQL_PAY_PATTERN.Replace("$Code$", GetDBString(RS.Fields("Code").Value)).Replace("$Value$", GetDBString(RS.Fields("Value").Value))
                        RS.MoveNext()
                    Loop
                    Select Case intKind
                        Case 0
                            ' On a failed query or an exception this replacement is skipped, and
                            ' the field keeps the literal $Pattern$ placeholder.
                            SQL_PAY_FIXED = SQL_PAY_FIXED.Replace("$Pattern$", PayPattern)
                        Case 1
                            SQL_PAY_CHILD = SQL_PAY_CHILD.Replace("$Pattern$", PayPattern)

                    End Select
                Catch ex As Exception
                    ' bolError limits the user to one error message per call, even when both
                    ' passes fail.
                    If bolError = False Then
                        mdlメイン.メッセージ表示_エラー("給付額の情報取得中にエラーが発生しました。" & ex.Message, "")
                        bolError = True
                    End If
                    Success = False
                Finally
                    RS.Close()
                End Try
            Else
                If bolError = False Then
                    mdlメイン.メッセージ表示_エラー("給付額の情報取得中にエラーが発生しました。" & gobjDB.エラー内容, "")
                    bolError = True
                End If
            End If
            RS = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Returns the table name qualified with the accept database prefix, in the form DB_DatabaseU
    ''' value, then .dbo., then [name].
    ''' </summary>
    Friend Function TableAccept(ByRef TableName As String) As String
        Call InitializeTableName()
        Return DBNAME_ACCEPT & "[" & TableName & "]"
    End Function

    Friend Function TableRecipient(ByRef TableName As String) As String
        Call InitializeTableName()
        Return DBNAME_RECIPIENT & "[" & TableName & "]"
    End Function

    ''' <summary>
    ''' Mode 0 uses DB_DatabaseJR, mode 1 uses DB_DatabaseJK, and any other value uses DB_DatabaseJ.
    ''' </summary>
    Friend Function TableRecipient(ByRef TableName As String, intSystemMode As Integer) As String
        Call InitializeTableName()

        Select Case intSystemMode
            Case 0
                Return DBNAME_RECIPIENT_R & "[" & TableName & "]"
            Case 1
                Return DBNAME_RECIPIENT_K & "[" & TableName & "]"
            Case Else
                Return DBNAME_RECIPIENT & "[" & TableName & "]"
        End Select
    End Function

    Friend Function TableMemo(ByRef TableName As String) As String
        Call InitializeTableName()
        Return DBNAME_MEMO & "[" & TableName & "]"
    End Function

    ''' <summary>
    ''' Used when the settings give no memo database name.
    ''' </summary>
    Private Const DBNAME_DEFAULT_MEMO As String = "臨時福祉給付金_メモ"

    ''' <summary>
    ''' Fills each prefix once, on first use. DBNAME_RECIPIENT alone is reread from gobjIni情報 on
    ''' every call, while the two function templates keep the recipient prefix that was current when
    ''' they were first built.
    ''' </summary>
    Private Sub InitializeTableName()
        If DBNAME_ACCEPT Is Nothing Then
            DBNAME_ACCEPT = gobjIni情報.DB_DatabaseU & ".dbo."
        End If
        DBNAME_RECIPIENT = gobjIni情報.DB_DatabaseJ & ".dbo."
        If DBNAME_RECIPIENT_R Is Nothing Then
            DBNAME_RECIPIENT_R = gobjIni情報.DB_DatabaseJR & ".dbo."
        End If
        If DBNAME_RECIPIENT_K Is Nothing Then
            DBNAME_RECIPIENT_K = gobjIni情報.DB_DatabaseJK & ".dbo."
        End If

        If DBNAME_MEMO Is Nothing Then
            DBNAME_MEMO = gobjIni情報.DB_DatabaseM
            ' An empty memo database setting falls back to DBNAME_DEFAULT_MEMO.
            If String.IsNullOrEmpty(DBNAME_MEMO) Then
                DBNAME_MEMO = DBNAME_DEFAULT_MEMO
            End If
            DBNAME_MEMO &= ".dbo."
        End If

        If DBFUNCTION_CHAR_TO_DATE Is Nothing Then
            DBFUNCTION_CHAR_TO_DATE = DBNAME_RECIPIENT & "ASFN_日付変換(*,'gggyy年MM月dd日',0)"
        End If
        If DBFUNCTION_GET_CHANGES_TEXT Is Nothing Then
            DBFUNCTION_GET_CHANGES_TEXT = DBNAME_RECIPIENT & "ASFN_異動事由(*)"
        End If
    End Sub

End Class
