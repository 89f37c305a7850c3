''' <summary>
''' Copies rows from five base tables into matching history tables, adding columns for action, time,
''' user, place and terminal, and reads those history rows back. InitializeHistoryTableInfo must run
''' first: it caches each history table's column list in mHistoryField, and getSqlHistoryInsert
''' returns an empty string until that cache exists. The InsertHistory functions write a single
''' change at once, while the BatchTargetSave functions queue key sets in mBatchTargetSave for
''' BatchInsertHistory to run later. Keys are passed around as FieldInfo arrays whose subclasses
''' give the SQL name and literal, and treat a minimum value or an empty string as not given.
''' Failures leave their text in ErrorMessage.
''' </summary>
Public Class C受付履歴管理

    '正数のNowは、計算機内の現在日時を取得するためのSQLコマンド
    Private SQL_SERVER_NOW As String = Cデータベース関連定義.SQL_SERVER_NOW
    '正数のNowは、計算機内の現在の日付を取得するためのSQLコマンド
    Private SQL_SERVER_DATE As String = Cデータベース関連定義.SQL_SERVER_DATE


    ''' <summary>
    ''' Sentinel for an integer key that was not given. FieldInfoInteger treats it as invalid, the
    ''' optional key parameters default to it, and BatchInsertHistory() passes it so that DoEvents
    ''' never runs.
    ''' </summary>
    Private Const NONE As Integer = Integer.MinValue

    ''' <summary>
    ''' The four table arrays are parallel and indexed by HistoryTable, so entry 3 of each refers to
    ''' the person data. Their order and length must follow the enum values 0 to 4.
    ''' </summary>
    Private TABLE_NAME_BASE() As String = {"定額給付情報", "振込情報", "返金口座情報", "個人情報", "メモ情報"}
    Private TABLE_NAME_HISTORY() As String = {"受付処理履歴_給付情報", "受付処理履歴_振込情報", "受付処理履歴_返金口座情報", "受付処理履歴_個人情報", "受付処理履歴_メモ情報"}
    ''' <summary>
    ''' The base tables live in three databases, while all five history tables are in the reception
    ''' database.
    ''' </summary>
    Private TABLE_DB_BASE() As DatabaseKind = {DatabaseKind.受付DB, DatabaseKind.受付DB, DatabaseKind.受付DB, DatabaseKind.受給者DB, DatabaseKind.メモ情報DB}
    Private TABLE_DB_HISTORY() As DatabaseKind = {DatabaseKind.受付DB, DatabaseKind.受付DB, DatabaseKind.受付DB, DatabaseKind.受付DB, DatabaseKind.受付DB}

    ''' <summary>
    ''' Holds one list of column names per history table, indexed by HistoryTable and filled by
    ''' InitializeHistoryTableInfo. Nothing means the columns are not loaded yet, and then
    ''' getSqlHistoryInsert returns an empty string.
    ''' </summary>
    Private mHistoryField() As ArrayList = Nothing

    ''' <summary>
    ''' Most public calls reset this and then set it to the database or exception text on failure,
    ''' so it describes only the latest call.
    ''' </summary>
    Private mErrorMessage As String = String.Empty
    Public ReadOnly Property ErrorMessage() As String
        Get
            Return mErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Chooses which gobjDBRelate table-name function getSqlTableName calls.
    ''' </summary>
    Private Enum DatabaseKind As Integer
        受付DB
        受給者DB
        メモ情報DB
    End Enum

    ''' <summary>
    ''' The values also serve as indexes into the four table arrays and into mHistoryField.
    ''' </summary>
    Private Enum HistoryTable As Integer
        給付情報 = 0
        振込情報 = 1
        返金口座情報 = 2
        個人情報 = 3
        メモ情報 = 4
    End Enum

    ''' <summary>
    ''' One queued batch entry: the target history table plus parallel lists of key arrays and
    ''' actions. AddKeys always appends to both lists together, so their counts stay equal.
    ''' </summary>
    Private Class TargetInfo

        Private mTargetTable As HistoryTable
        Private mTargetActions As ArrayList
        Private mTargetKeys As ArrayList

        Public Sub New(ByRef intTable As HistoryTable)

            '処理対象のテーブル種別を記録する
            mTargetTable = intTable

            '引数で与えられたキーを記録する配列を用意する
            mTargetActions = New ArrayList
            mTargetKeys = New ArrayList

        End Sub

        Public ReadOnly Property Count As Integer
            Get
                'いくつの処理を記録したかを返す
                Return mTargetKeys.Count
            End Get
        End Property

        Public ReadOnly Property Table As HistoryTable
            Get
                Return mTargetTable
            End Get
        End Property

        ''' <summary>
        ''' A key set equal to one already stored under the same action is dropped silently, so a
        ''' row selected twice is logged only once.
        ''' </summary>
        Public Sub AddKeys(ByRef recKeys() As FieldInfo, ByRef intAction As HistoryAction)

            '履歴キー項目とアクションの重複チェック
            If checkDuplication(recKeys, intAction) = True Then
                '重複していないなら、
                '引数で与えられた値を新規に記録する
                mTargetKeys.Add(recKeys)
                mTargetActions.Add(intAction)
            End If

        End Sub

        ''' <summary>
        ''' An out-of-range index returns UPDATE instead of raising an error. The bounds check uses
        ''' mTargetKeys because both lists grow together.
        ''' </summary>
        Public Function GetAction(ByVal intIndex As Integer) As HistoryAction
            '対象アクションを返す
            If intIndex >= 0 And intIndex < mTargetKeys.Count Then
                Return DirectCast(mTargetActions(intIndex), HistoryAction)
            End If
            Return HistoryAction.UPDATE
        End Function

        ''' <summary>
        ''' An out-of-range index returns an empty key array, so a loop over it finds no keys.
        ''' </summary>
        Public Function GetKeys(ByVal intIndex As Integer) As FieldInfo()
            '対象キーを返す
            If intIndex >= 0 And intIndex < mTargetKeys.Count Then
                Return DirectCast(mTargetKeys(intIndex), FieldInfo())
            End If
            Return New FieldInfo() {}
        End Function

        ''' <summary>
        ''' Returns True when the pair is new and False when a duplicate exists. Example: with keys
        ''' (1, 2, 500) stored under UPDATE, the same keys with UPDATE give False, but with DELETE
        ''' they give True.
        ''' </summary>
        Private Function checkDuplication(ByRef recKeys() As FieldInfo, ByRef intAction As HistoryAction) As Boolean

            Dim ii As Integer
            Dim kk As Integer
            Dim fee() As FieldInfo
            Dim bol一致 As Boolean

            '引数で与えられた値がすでに記録されていれば
            '重複していると判断する
            For ii = 0 To mTargetKeys.Count - 1
                ' Only entries with the same action are compared, and arrays of different length
                ' never match.
                If DirectCast(mTargetActions(ii), HistoryAction) = intAction Then
                    fee = DirectCast(mTargetKeys(ii), FieldInfo())
                    If fee.Length = recKeys.Length Then
                        bol一致 = True
                        ' Fields are compared by position, so the same keys in a different order
                        ' count as different.
                        For kk = 0 To fee.Length - 1
                            bol一致 = fee(kk).EqualData(recKeys(kk))
                            If bol一致 = False Then Exit For
                        Next kk
                        If bol一致 = True Then
                            Return False
                        End If
                    End If
                End If
            Next ii

            Return True

        End Function

    End Class

    ''' <summary>
    ''' Queue of TargetInfo entries, one per BatchTargetSave call. It is created on first use and
    ''' dropped by BatchTargetClear, so Nothing means nothing is queued.
    ''' </summary>
    Private mBatchTargetSave As ArrayList = Nothing

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Sub BatchTargetClear()

        ' Calling this with nothing queued does nothing.
        If mBatchTargetSave IsNot Nothing Then
            mBatchTargetSave.Clear()
            mBatchTargetSave = Nothing
        End If

    End Sub

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSaveMemo(ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(HistoryTable.メモ情報, getKeyFieldInfoMemo(int種別コード, int国籍区分, lng世帯コード), intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSaveMemo(ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(HistoryTable.メモ情報, getKeyFieldInfoMemo(), strSqlWhere, intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSavePayInfo(ByVal bolNormal As Boolean, ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(getPayInfoHistoryTable(bolNormal), getKeyFieldInfoPayInfo(bolNormal, int種別コード, int国籍区分, lng世帯コード), intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSavePayInfo(ByVal bolNormal As Boolean, ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(getPayInfoHistoryTable(bolNormal), getKeyFieldInfoPayInfo(bolNormal), strSqlWhere, intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSavePerson(ByVal lng個人番号 As Long, ByVal int国籍区分 As Integer, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(HistoryTable.個人情報, getKeyFieldInfoPerson(lng個人番号, int国籍区分), intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSavePerson(ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(HistoryTable.個人情報, getKeyFieldInfoPerson(), strSqlWhere, intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSaveProvision(ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(HistoryTable.給付情報, getKeyFieldInfoProvision(int種別コード, int国籍区分, lng世帯コード), intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchTargetSaveProvision(ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean

        '引数で指定されたキー情報を、一括処理の対象として登録する
        Return batchTargetSave(HistoryTable.給付情報, getKeyFieldInfoProvision(), strSqlWhere, intAction)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchInsertHistory() As Boolean

        'パラメタなしで呼ばれた場合は、intDoEventCount=NONEを設定する
        Return BatchInsertHistory(NONE)

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Public Function BatchInsertHistory(ByRef intDoEventCount As Integer) As Boolean

        ' Runs one INSERT per queued key set, entry by entry in queue order. The first failure
        ' stops all work, keeps the queue and returns False, so a later call runs again from the
        ' first entry, including rows that already succeeded. A full success empties the queue.
        Dim bol成功 As Boolean

        Dim kk As Integer
        Dim uko As TargetInfo
        Dim ii As Integer
        Dim strSql As String

        'BatchTargetSave関数で記録した処理対象が無ければ何もしない
        If mBatchTargetSave Is Nothing Then
            ' An empty queue counts as a failure, so a second call right after a successful one
            ' returns False.
            mErrorMessage = "処理履歴の設定に失敗しました。"
            Return False
        End If

        mErrorMessage = String.Empty
        bol成功 = True

        For kk = 0 To mBatchTargetSave.Count - 1

            uko = DirectCast(mBatchTargetSave(kk), TargetInfo)

            ' ii restarts at 0 for each queue entry, so DoEvents runs every intDoEventCount rows
            ' within one entry. With 100 it runs at ii = 100, 200 and so on; with NONE or zero it
            ' never runs.
            For ii = 0 To uko.Count - 1

                ' Each key set becomes its own INSERT ... SELECT from the base table. The text is
                ' empty if InitializeHistoryTableInfo has not succeeded.
                strSql = getSqlHistoryInsert(uko.Table, uko.GetKeys(ii), uko.GetAction(ii))
                bol成功 = gobjDB.DbExecute(strSql, 60)

                If bol成功 = False Then
                    mErrorMessage = gobjDB.エラー内容
                    Exit For
                End If

                '処理を定数回実行する毎にイベント処理を実行する
                If ii > 0 AndAlso intDoEventCount > 0 AndAlso ii Mod intDoEventCount = 0 Then Application.DoEvents()

            Next ii

            ' The inner Exit For leaves only the row loop, so this line also leaves the queue
            ' loop.
            If bol成功 = False Then Exit For

        Next kk

        If bol成功 = True Then
            BatchTargetClear()
        End If

        Return bol成功

    End Function

    '履歴テーブルをすべて消去する
    Public Function DeleteAllHistory(Optional ByVal bolInnerTrans As Boolean = True) As Boolean

        ' Deletes every row of the five history tables in array order and stops at the first
        ' failure. With bolInnerTrans True the deletes run in this method's own transaction. With
        ' False, commit or rollback is left to the caller's transaction.
        Dim bol成功 As Boolean
        Dim ii As Integer
        Dim strSql As String
        mErrorMessage = String.Empty
        bol成功 = True
        '外側でのトランザクション中に呼ばれる場合はFalseを指定する
        If bolInnerTrans = True Then
            bol成功 = gobjDB.DbBeginTrans()
            If bol成功 = False Then
                mErrorMessage = gobjDB.エラー内容
                Return False
            End If
        End If

        For ii = 0 To TABLE_DB_HISTORY.Length - 1
            strSql = String.Format("DELETE {0};", getSqlTableName(TABLE_DB_HISTORY(ii), TABLE_NAME_HISTORY(ii)))
            bol成功 = gobjDB.DbExecute(strSql, 60)
            If bol成功 = False Then
                mErrorMessage = gobjDB.エラー内容
                Exit For
            End If
        Next ii

        '内部でトランザクションを開始した場合は
        If bolInnerTrans = True Then
            If bol成功 = True Then
                bol成功 = gobjDB.DbCommitTrans()
                If bol成功 = False Then
                    mErrorMessage = gobjDB.エラー内容
                End If
            End If
            ' Rollback runs after either a failed delete or a failed commit.
            If bol成功 = False Then gobjDB.DbRollbackTrans()
        End If

        Return bol成功

    End Function

    '履歴テーブルの列情報を事前に読み込む。失敗した場合は次回に実行する
    Public Function InitializeHistoryTableInfo() As Boolean

        ' Reads each history table's column names, in their stored order, from a one-row SELECT.
        ' The order matters because getSqlHistoryInsert emits its values in it, and its INSERT ...
        ' SELECT form has no column list.
        Dim bol成功 As Boolean
        Dim intColCount As Integer
        Dim ii As Integer
        Dim strSql As String
        Dim rec As ADODB.Recordset
        Dim kk As Integer

        mErrorMessage = String.Empty

        ' Columns are loaded only once; later calls return True without querying the database.
        If mHistoryField IsNot Nothing Then
            Return True
        End If

        bol成功 = True

        ' This is the number of HistoryTable members, five, and it must match the length of the
        ' table arrays.
        intColCount = System.Enum.GetNames(GetType(HistoryTable)).Length

        ReDim mHistoryField(intColCount - 1)

        For ii = 0 To intColCount - 1

            mHistoryField(ii) = New ArrayList

            ' One row is enough because only the Fields collection is read, and ADO exposes the
            ' column names even when the table has no rows.
            strSql = "SELECT TOP 1 * FROM " & getSqlTableName(TABLE_DB_HISTORY(ii), TABLE_NAME_HISTORY(ii)) & ";"
            rec = Nothing

            bol成功 = gobjDB.RsSelect(strSql, rec, 60)

            If bol成功 Then
                Try
                    For kk = 0 To rec.Fields.Count - 1
                        mHistoryField(ii).Add(rec.Fields.Item(kk).Name)
                    Next kk
                Catch ex As Exception
                    mErrorMessage = ex.Message
                    bol成功 = False
                Finally
                    If rec IsNot Nothing Then
                        rec.Close()
                        rec = Nothing
                    End If
                End Try
            Else
                mErrorMessage = gobjDB.エラー内容
            End If

            If bol成功 = False Then Exit For

        Next ii

        ' Any failure discards the whole cache, so the next call starts again from the beginning
        ' instead of keeping a partial list.
        If bol成功 = False Then
            For ii = 0 To intColCount - 1
                If mHistoryField(ii) IsNot Nothing Then
                    mHistoryField(ii).Clear()
                    mHistoryField(ii) = Nothing
                End If
            Next ii
            mHistoryField = Nothing
        End If

        Return bol成功

    End Function

    'メモ情報の処理履歴を記録する
    Public Function InsertHistoryMemo(ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean

        ' Writes one history row at once from the current base row that matches the three keys.
        ' Every key goes into the WHERE condition regardless of ValueValid, so all three must be
        ' given.
        Dim bol成功 As Boolean
        Dim strSql As String

        mErrorMessage = String.Empty

        strSql = getSqlHistoryInsert(HistoryTable.メモ情報, getKeyFieldInfoMemo(int種別コード, int国籍区分, lng世帯コード), intAction)

        bol成功 = gobjDB.DbExecute(strSql, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bol成功

    End Function

    '給付情報の処理履歴を記録する
    Public Function InsertHistoryPayInfo(ByVal bolNormal As Boolean, ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean

        ' bolNormal chooses both tables: True uses 振込情報 and its history table, False uses 返金口座情報.
        Dim bol成功 As Boolean
        Dim strSql As String

        mErrorMessage = String.Empty

        strSql = getSqlHistoryInsert(getPayInfoHistoryTable(bolNormal), getKeyFieldInfoPayInfo(bolNormal, int種別コード, int国籍区分, lng世帯コード), intAction)

        bol成功 = gobjDB.DbExecute(strSql, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bol成功

    End Function

    '給付対象者本人１レコードの処理履歴を記録する
    Public Function InsertHistoryPerson(ByVal lng個人番号 As Long, ByVal int国籍区分 As Integer, ByRef intAction As HistoryAction) As Boolean

        ' The keys are 個人番号 and 国籍区分, and both must be given for the same reason as the other
        ' inserts.
        Dim bol成功 As Boolean
        Dim strSql As String

        mErrorMessage = String.Empty

        strSql = getSqlHistoryInsert(HistoryTable.個人情報, getKeyFieldInfoPerson(lng個人番号, int国籍区分), intAction)

        bol成功 = gobjDB.DbExecute(strSql, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bol成功

    End Function

    '給付可否情報の処理履歴を記録する
    Public Function InsertHistoryProvision(ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long, ByRef intAction As HistoryAction) As Boolean

        ' Copies the matching 定額給付情報 row into 受付処理履歴_給付情報.
        Dim bol成功 As Boolean
        Dim strSql As String

        mErrorMessage = String.Empty

        strSql = getSqlHistoryInsert(HistoryTable.給付情報, getKeyFieldInfoProvision(int種別コード, int国籍区分, lng世帯コード), intAction)

        bol成功 = gobjDB.DbExecute(strSql, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
        End If

        Return bol成功

    End Function

    'メモ情報の処理履歴を取得する
    Public Function SelectHistoryMemo(ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long) As ADODB.Recordset

        ' Returns memo history for one key set, each key's newest 履歴番号 first. A key left at its
        ' sentinel is dropped from the condition, and if all keys are dropped every memo history
        ' row is returned. On failure it returns Nothing; the method never closes the recordset it
        ' returns.
        Dim bol成功 As Boolean
        Dim strSql As String
        Dim Rec As ADODB.Recordset
        Dim arrKeys As ArrayList

        mErrorMessage = String.Empty

        arrKeys = New ArrayList
        arrKeys.Add(getKeyFieldInfoMemo(int種別コード, int国籍区分, lng世帯コード))

        strSql = getSqlHistorySelect(HistoryTable.メモ情報, arrKeys)
        arrKeys.Clear()

        Rec = New ADODB.Recordset

        bol成功 = gobjDB.RsSelect(strSql, Rec, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
            Rec = Nothing
        End If

        Return Rec

    End Function

    '給付情報の処理履歴を取得する
    Public Function SelectHistoryPayInfo(ByVal bolNormal As Boolean, ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long) As ADODB.Recordset

        ' Works like SelectHistoryMemo, with bolNormal choosing the transfer or refund-account
        ' history table.
        Dim bol成功 As Boolean
        Dim strSql As String
        Dim Rec As ADODB.Recordset
        Dim arrKeys As ArrayList

        mErrorMessage = String.Empty

        arrKeys = New ArrayList
        arrKeys.Add(getKeyFieldInfoPayInfo(bolNormal, int種別コード, int国籍区分, lng世帯コード))

        strSql = getSqlHistorySelect(getPayInfoHistoryTable(bolNormal), arrKeys)
        arrKeys.Clear()

        Rec = New ADODB.Recordset

        bol成功 = gobjDB.RsSelect(strSql, Rec, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
            Rec = Nothing
        End If

        Return Rec

    End Function

    '給付対象者本人の処理履歴を取得する
    Public Function SelectHistoryPerson(ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long) As ADODB.Recordset

        ' Collects the history of every person in a household with two queries. The first finds
        ' the distinct 個人番号 and 国籍区分 pairs in the person base table that match 国籍区分 and 世帯コード. The
        ' second fetches all history rows that match any of those pairs.
        Dim strSql As String
        Dim Rec As ADODB.Recordset
        Dim arrKeys As ArrayList
        Dim fee個人() As FieldInfo
        Dim feeWk() As FieldInfo
        Dim feeRec() As FieldInfo
        Dim ii As Integer
        Dim str個人番号wk As String
        Dim kk As Integer
        Dim strWhereWk As String
        Dim bol該当 As Boolean

        mErrorMessage = String.Empty

        ' Both keys are required here; if either were left out, the first query would match every
        ' person with no household restriction.
        If int国籍区分 = NONE Then
            mErrorMessage = "履歴情報を取得するための国籍区分が指定されていません。"
            Return Nothing
        End If
        If lng世帯コード = Long.MinValue Then
            mErrorMessage = "履歴情報を取得するための世帯コードが指定されていません。"
            Return Nothing
        End If

        ' Called without values only to get the person key columns and their FieldInfo types.
        fee個人 = getKeyFieldInfoPerson()

        '取得する個人のキー項目を列挙する
        str個人番号wk = String.Empty
        For ii = 0 To fee個人.Length - 1
            If ii > 0 Then str個人番号wk &= ","
            str個人番号wk &= fee個人(ii).SqlFieldName
        Next ii

        ' 種別コード stays NONE, so the loop below skips it. For example, 国籍区分 = 1 and 世帯コード = 500 give
        ' a WHERE that compares just those two columns.
        feeWk = getKeyFieldInfoProvision(, int国籍区分, lng世帯コード)

        '個人情報レコードを検索するときのSqlWhere条件
        strWhereWk = String.Empty
        For kk = 0 To feeWk.Length - 1
            If feeWk(kk).ValueValid = True Then
                If String.IsNullOrEmpty(strWhereWk) = False Then
                    strWhereWk &= " AND "
                End If
                strWhereWk &= feeWk(kk).SqlFieldName
                strWhereWk &= "="
                strWhereWk &= feeWk(kk).SqlFieldValue
            End If
        Next kk

        '上記KEYの条件に該当する個人を検索する
        strSql = "SELECT DISTINCT " & str個人番号wk
        strSql &= " FROM " & getSqlTableName(TABLE_DB_BASE(HistoryTable.個人情報), TABLE_NAME_BASE(HistoryTable.個人情報))
        If String.IsNullOrEmpty(strWhereWk) = False Then
            strSql &= " WHERE " & strWhereWk
        End If
        strSql &= ";"

        Rec = New ADODB.Recordset

        bol該当 = gobjDB.RsSelect(strSql, Rec, 60)

        If bol該当 = False Then
            mErrorMessage = gobjDB.エラー内容
            strSql = Nothing
            Return Nothing
        End If

        arrKeys = New ArrayList

        Try
            Do While Rec.EOF = False
                'キー項目を抽出する
                ReDim feeRec(fee個人.Length - 1)
                For ii = 0 To fee個人.Length - 1
                    Dim strFName As String = fee個人(ii).FieldName
                    ' Each value is rebuilt as the same subclass as its template, so SqlFieldValue
                    ' later renders it the same way.
                    If TypeOf fee個人(ii) Is FieldInfoInteger Then
                        feeRec(ii) = New FieldInfoInteger(strFName, gobjDBRelate.GetDBInteger(Rec.Fields.Item(strFName).Value))
                    ElseIf TypeOf fee個人(ii) Is FieldInfoLong Then
                        feeRec(ii) = New FieldInfoLong(strFName, gobjDBRelate.GetDBLong(Rec.Fields.Item(strFName).Value))
                    ElseIf TypeOf fee個人(ii) Is FieldInfoString Then
                        feeRec(ii) = New FieldInfoString(strFName, gobjDBRelate.GetDBString(Rec.Fields.Item(strFName).Value))
                    End If
                Next ii
                'キー項目をコレクションに記録する
                arrKeys.Add(feeRec)
                Rec.MoveNext()
            Loop
        Catch ex As Exception
            mErrorMessage = ex.Message
            bol該当 = False
        Finally
            If Rec IsNot Nothing Then
                Rec.Close()
                Rec = Nothing
            End If
        End Try

        ' A read error after a successful query also returns Nothing.
        If bol該当 = False Then Return Nothing

        ' When no person matched, arrKeys is empty and a condition that is never true is used, so
        ' no history is returned.
        If arrKeys.Count = 0 Then
            ' Passing an empty key list to getSqlHistorySelect would add no WHERE and match every
            ' row, which is why 1=0 is given explicitly.
            strSql = getSqlHistorySelect(HistoryTable.個人情報, "1=0")
        Else
            strSql = getSqlHistorySelect(HistoryTable.個人情報, arrKeys)
        End If
        arrKeys.Clear()

        Rec = New ADODB.Recordset

        bol該当 = gobjDB.RsSelect(strSql, Rec, 60)

        If bol該当 = False Then
            mErrorMessage = gobjDB.エラー内容
            Rec = Nothing
        End If

        Return Rec

    End Function

    '給付対象者本人１レコードの処理履歴を取得する
    Public Function SelectHistoryPerson(ByVal lng個人番号 As Long, ByVal int国籍区分 As Integer) As ADODB.Recordset

        ' This overload takes (Long, Integer) and the household one takes (Integer, Long), so the
        ' argument types decide which one runs.
        Dim bol成功 As Boolean
        Dim strSql As String
        Dim Rec As ADODB.Recordset
        Dim arrKeys As ArrayList

        mErrorMessage = String.Empty

        arrKeys = New ArrayList
        arrKeys.Add(getKeyFieldInfoPerson(lng個人番号, int国籍区分))

        strSql = getSqlHistorySelect(HistoryTable.個人情報, arrKeys)
        arrKeys.Clear()

        Rec = New ADODB.Recordset

        bol成功 = gobjDB.RsSelect(strSql, Rec, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
            Rec = Nothing
        End If

        Return Rec

    End Function

    '給付可否情報の処理履歴を取得する
    Public Function SelectHistoryProvision(ByVal int種別コード As Integer, ByVal int国籍区分 As Integer, ByVal lng世帯コード As Long) As ADODB.Recordset

        ' Works like SelectHistoryMemo against the benefit history table.
        Dim bol成功 As Boolean
        Dim strSql As String
        Dim Rec As ADODB.Recordset
        Dim arrKeys As ArrayList

        mErrorMessage = String.Empty

        arrKeys = New ArrayList
        arrKeys.Add(getKeyFieldInfoProvision(int種別コード, int国籍区分, lng世帯コード))

        strSql = getSqlHistorySelect(HistoryTable.給付情報, arrKeys)
        arrKeys.Clear()

        Rec = New ADODB.Recordset

        bol成功 = gobjDB.RsSelect(strSql, Rec, 60)

        If bol成功 = False Then
            mErrorMessage = gobjDB.エラー内容
            Rec = Nothing
        End If

        Return Rec

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Private Function batchTargetSave(ByRef intTable As HistoryTable, ByRef recKeys() As FieldInfo, ByRef intAction As HistoryAction) As Boolean

        ' Queues one key set as its own TargetInfo without touching the database, so it always
        ' returns True. Duplicate checks look only inside one TargetInfo, so two identical calls
        ' are queued twice.
        mErrorMessage = String.Empty

        '処理対象レコードのキー情報とアクション種別を登録する
        If mBatchTargetSave Is Nothing Then
            mBatchTargetSave = New ArrayList
        End If

        Dim uko As New TargetInfo(intTable)

        uko.AddKeys(recKeys, intAction)

        mBatchTargetSave.Add(uko)

        Return True

    End Function

    'データベースに対する複数処理を一括実行する
    '処理に先立ち、一括処理の対象となるレコードのキー値の複数を定義する必要あり。
    Private Function batchTargetSave(ByRef intTable As HistoryTable, ByRef recKeys() As FieldInfo, ByRef strSqlWhere As String, ByRef intAction As HistoryAction) As Boolean

        ' Expands a WHERE condition into key sets. It selects only the key columns from the base
        ' table, turns each row into a FieldInfo array and queues all of them under one
        ' TargetInfo, where AddKeys drops repeated rows. The entry is queued only when both the
        ' query and the reading succeed; a query that matches no rows queues an entry with Count
        ' 0, which BatchInsertHistory passes over.
        Dim rec As ADODB.Recordset
        Dim bol成功 As Boolean
        Dim strSql As String
        Dim ii As Integer
        Dim rfwk() As FieldInfo
        Dim kk As Integer
        Dim str項目名wk As String
        Dim uko As TargetInfo

        mErrorMessage = String.Empty

        '処理対象レコードのキー情報とアクション種別を登録する
        If mBatchTargetSave Is Nothing Then
            mBatchTargetSave = New ArrayList
        End If

        uko = New TargetInfo(intTable)

        ' For example, person keys select 個人番号 and 国籍区分 from the person base table. An empty
        ' strSqlWhere selects every row.
        strSql = "SELECT "
        For ii = 0 To recKeys.Length - 1
            If ii > 0 Then strSql &= ","
            strSql &= recKeys(ii).SqlFieldName
        Next ii
        strSql &= " FROM "
        strSql &= getSqlTableName(TABLE_DB_BASE(intTable), TABLE_NAME_BASE(intTable))
        If String.IsNullOrEmpty(strSqlWhere) = False Then
            strSql &= " WHERE " & strSqlWhere
        End If
        strSql &= ";"
        rec = Nothing

        bol成功 = gobjDB.RsSelect(strSql, rec, 60)

        If bol成功 = True Then
            Try
                Do While rec.EOF = False

                    ' A new array is needed for each row because AddKeys stores the array
                    ' reference rather than its contents.
                    ReDim rfwk(recKeys.Length - 1)

                    For kk = 0 To recKeys.Length - 1
                        str項目名wk = recKeys(kk).FieldName
                        ' The exact runtime type of each template decides how the column value is
                        ' converted.
                        If recKeys(kk).GetType Is GetType(FieldInfoInteger) Then
                            rfwk(kk) = New FieldInfoInteger(str項目名wk, gobjDBRelate.GetDBInteger(rec.Fields.Item(str項目名wk).Value))
                        ElseIf recKeys(kk).GetType Is GetType(FieldInfoLong) Then
                            rfwk(kk) = New FieldInfoLong(str項目名wk, gobjDBRelate.GetDBLong(rec.Fields.Item(str項目名wk).Value))
                        ElseIf recKeys(kk).GetType Is GetType(FieldInfoString) Then
                            rfwk(kk) = New FieldInfoString(str項目名wk, gobjDBRelate.GetDBString(rec.Fields.Item(str項目名wk).Value))
                        Else
                            ' A template of any other type becomes a base FieldInfo, whose
                            ' SqlFieldValue is an empty string.
                            rfwk(kk) = New FieldInfo(str項目名wk)
                        End If
                    Next kk

                    uko.AddKeys(rfwk, intAction)

                    rec.MoveNext()

                Loop
            Catch ex As Exception
                mErrorMessage = ex.Message
                bol成功 = False
            Finally
                If rec IsNot Nothing Then
                    rec.Close()
                    rec = Nothing
                End If
            End Try
        Else
            mErrorMessage = gobjDB.エラー内容
        End If

        If bol成功 = True Then
            mBatchTargetSave.Add(uko)
        End If

        Return bol成功

    End Function

    ''' <summary>
    ''' Names one key column. The base class carries no value; the subclasses supply the value, its
    ''' SQL literal and whether it counts as given.
    ''' </summary>
    Private Class FieldInfo

        Private mFieldName As String

        Public Sub New(ByVal strFieldName As String)
            mFieldName = strFieldName
        End Sub

        Public ReadOnly Property FieldName As String
            Get
                Return mFieldName
            End Get
        End Property
        ''' <summary>
        ''' The name is passed through gobjDBRelate.GetSqlFieldName before it is placed in SQL text.
        ''' </summary>
        Public ReadOnly Property SqlFieldName As String
            Get
                Return gobjDBRelate.GetSqlFieldName(mFieldName)
            End Get
        End Property
        Public Overridable ReadOnly Property SqlFieldValue As String
            Get
                Return String.Empty
            End Get
        End Property
        Public Overridable ReadOnly Property Value As Object
            Get
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' The base class always counts as given; each subclass overrides this with its own
        ''' sentinel test.
        ''' </summary>
        Public Overridable ReadOnly Property ValueValid As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Two fields match only when they have the same name, the same runtime value type and
        ''' equal values, so an Integer 5 and a Long 5 do not match.
        ''' </summary>
        Public Function EqualData(ByVal objFieldInfo As FieldInfo) As Boolean
            If Me.FieldName <> objFieldInfo.FieldName Then Return False
            Dim val1 As Object = Me.Value
            Dim val2 As Object = objFieldInfo.Value
            Dim Typ1 As Type = val1.GetType
            If Typ1 IsNot val2.GetType Then Return False
            If Typ1 Is GetType(Integer) Then Return CInt(val1) = CInt(val2)
            If Typ1 Is GetType(Long) Then Return CLng(val1) = CLng(val2)
            If Typ1 Is GetType(String) Then Return CType(val1, String) = CType(val2, String)
            Return val1.Equals(val2)
        End Function

    End Class

    Private Class FieldInfoInteger
        Inherits FieldInfo

        Private mValue As Integer

        Public Sub New(ByVal strFieldName As String, ByVal intValue As Integer)
            MyBase.New(strFieldName)
            mValue = intValue
        End Sub

        Public Overrides ReadOnly Property SqlFieldValue As String
            Get
                Return mValue.ToString
            End Get
        End Property

        Public Overrides ReadOnly Property Value As Object
            Get
                Return mValue
            End Get
        End Property

        Public Overrides ReadOnly Property ValueValid As Boolean
            Get
                ' NONE marks the value as not given, so WHERE builders skip this field.
                Return (mValue <> NONE)
            End Get
        End Property

    End Class
    Private Class FieldInfoLong
        Inherits FieldInfo

        Private mValue As Long

        Public Sub New(ByVal strFieldName As String, ByVal lngValue As Long)
            MyBase.New(strFieldName)
            mValue = lngValue
        End Sub

        Public Overrides ReadOnly Property SqlFieldValue As String
            Get
                Return mValue.ToString
            End Get
        End Property

        Public Overrides ReadOnly Property Value As Object
            Get
                Return mValue
            End Get
        End Property

        Public Overrides ReadOnly Property ValueValid As Boolean
            Get
                ' Long.MinValue marks the value as not given, the same convention as NONE for
                ' integers.
                Return (mValue <> Long.MinValue)
            End Get
        End Property

    End Class
    Private Class FieldInfoString
        Inherits FieldInfo

        Private mValue As String

        Public Sub New(ByVal strFieldName As String, ByVal strValue As String)
            MyBase.New(strFieldName)
            mValue = strValue
        End Sub

        Public Overrides ReadOnly Property SqlFieldValue As String
            Get
                ' The literal comes from gobjDBRelate.GetSqlStringValue, whereas the numeric
                ' subclasses use plain ToString.
                Return gobjDBRelate.GetSqlStringValue(mValue)
            End Get
        End Property

        Public Overrides ReadOnly Property Value As Object
            Get
                Return mValue
            End Get
        End Property

        Public Overrides ReadOnly Property ValueValid As Boolean
            Get
                ' Both Nothing and an empty string count as not given.
                Return (String.IsNullOrEmpty(mValue) = False)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' An unknown kind returns an empty table name.
    ''' </summary>
    Private Function getSqlTableName(ByRef intDBKind As DatabaseKind, ByRef strTableName As String) As String

        Select Case intDBKind
            Case DatabaseKind.受付DB
                Return gobjDBRelate.TableAccept(strTableName)
            Case DatabaseKind.受給者DB
                Return gobjDBRelate.TableRecipient(strTableName)
            Case DatabaseKind.メモ情報DB
                Return gobjDBRelate.TableMemo(strTableName)
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' The optional parameters default to the sentinels, so a call with no arguments returns the
    ''' key column list with every value marked not given. getSqlHistorySelect and the WHERE-based
    ''' batch overloads use it that way.
    ''' </summary>
    Private Function getKeyFieldInfoMemo(Optional ByRef int種別コード As Integer = NONE, Optional ByRef int国籍区分 As Integer = NONE, Optional ByRef lng世帯コード As Long = Long.MinValue) As FieldInfo()

        Dim fee一般 As FieldInfo = New FieldInfoInteger("種別コード", int種別コード)
        Dim fee国籍 As FieldInfo = New FieldInfoInteger("国籍区分", int国籍区分)
        Dim fee世帯 As FieldInfo = New FieldInfoLong("世帯コード", lng世帯コード)

        Return New FieldInfo() {fee一般, fee国籍, fee世帯}

    End Function

    ''' <summary>
    ''' Returns the same three key columns as the memo and benefit functions.
    ''' </summary>
    Private Function getKeyFieldInfoPayInfo(ByVal bolNormal As Boolean, Optional ByRef int種別コード As Integer = NONE, Optional ByRef int国籍区分 As Integer = NONE, Optional ByRef lng世帯コード As Long = Long.MinValue) As FieldInfo()

        Dim fee一般 As FieldInfo = New FieldInfoInteger("種別コード", int種別コード)
        Dim fee国籍 As FieldInfo = New FieldInfoInteger("国籍区分", int国籍区分)
        Dim fee世帯 As FieldInfo = New FieldInfoLong("世帯コード", lng世帯コード)

        Return New FieldInfo() {fee一般, fee国籍, fee世帯}

    End Function

    ''' <summary>
    ''' The person keys are 個人番号 (Long) and 国籍区分 (Integer), in that order.
    ''' </summary>
    Private Function getKeyFieldInfoPerson(Optional ByRef lng個人番号 As Long = Long.MinValue, Optional ByRef int国籍区分 As Integer = NONE) As FieldInfo()

        Dim fee個人 As FieldInfo = New FieldInfoLong("個人番号", lng個人番号)
        Dim fee国籍 As FieldInfo = New FieldInfoInteger("国籍区分", int国籍区分)

        Return New FieldInfo() {fee個人, fee国籍}

    End Function

    Private Function getKeyFieldInfoProvision(Optional ByRef int種別コード As Integer = NONE, Optional ByRef int国籍区分 As Integer = NONE, Optional ByRef lng世帯コード As Long = Long.MinValue) As FieldInfo()

        Dim fee一般 As FieldInfo = New FieldInfoInteger("種別コード", int種別コード)
        Dim fee国籍 As FieldInfo = New FieldInfoInteger("国籍区分", int国籍区分)
        Dim fee世帯 As FieldInfo = New FieldInfoLong("世帯コード", lng世帯コード)

        Return New FieldInfo() {fee一般, fee国籍, fee世帯}

    End Function

    ''' <summary>
    ''' True gives 振込情報 and False gives 返金口座情報; the result indexes all four table arrays.
    ''' </summary>
    Private Function getPayInfoHistoryTable(ByRef bolNormal As Boolean) As HistoryTable
        If bolNormal = False Then Return HistoryTable.返金口座情報
        Return HistoryTable.振込情報
    End Function

    '指定されたパラメタをもとに履歴テーブルに記録すべきデータのSQL文を生成する。
    'ただし処理種別によってSQL文は異なる
    '削除後の「削除」の場合：INSERT INTO [履歴テーブル]([A列],[B列]...) VALUES (...) 相当のSQL文を生成する。
    'それ以外の場合：INSERT INTO [履歴テーブル] SELECT [A列],[B列]... FROM [元テーブル] WHERE [キー条件] 相当のSQL文を生成する。
    Private Function getSqlHistoryInsert(ByRef intTable As HistoryTable, ByRef recKey() As FieldInfo, ByRef intAction As HistoryAction, Optional bolDeleteAfter As Boolean = False) As String

        ' Builds one value per history column in the cached column order. Key columns get the
        ' given literals and bookkeeping columns get computed values. Any other column repeats its
        ' own name, so the SELECT copies that column from the matching base row.
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        Dim strFIELD As String
        Dim strKEYWHERE As String
        Dim strVALUES As String
        Dim strVALUE As String
        Dim strTables As String
        Dim strInsert As String
        Dim strBaseTable As String

        ' Without the cached columns no SQL can be built, so an empty string is returned;
        ' InitializeHistoryTableInfo must have succeeded first.
        If mHistoryField Is Nothing Then
            Return String.Empty
        End If

        strTables = getSqlTableName(TABLE_DB_HISTORY(intTable), TABLE_NAME_HISTORY(intTable))
        strBaseTable = getSqlTableName(TABLE_DB_BASE(intTable), TABLE_NAME_BASE(intTable))

        '追加先レコードをキー値で抽出するためのAND条件を生成する
        strKEYWHERE = String.Empty
        ' For example, memo keys 1, 2 and 500 give a condition comparing 種別コード, 国籍区分 and 世帯コード
        ' with those numbers, joined by AND. ValueValid is not checked here.
        For jj = 0 To recKey.Length - 1
            If jj > 0 Then strKEYWHERE &= " AND "
            strKEYWHERE &= recKey(jj).SqlFieldName & "=" & recKey(jj).SqlFieldValue
        Next jj

        strVALUES = String.Empty

        For ii = 0 To mHistoryField(intTable).Count - 1

            strFIELD = DirectCast(mHistoryField(intTable).Item(ii), String)
            strVALUE = String.Empty

            'キー項目に関しては、引数で与えられた値が適用される
            For jj = 0 To recKey.Length - 1
                ' The match is against the raw column name read from the history table, not the
                ' GetSqlFieldName form.
                If strFIELD = recKey(jj).FieldName Then
                    strVALUE = recKey(jj).SqlFieldValue
                    Exit For
                End If
            Next jj

            'キー項目に関係のない項目はここで決定する
            If String.IsNullOrEmpty(strVALUE) Then
                Select Case strFIELD
                    ' The subquery counts per key, not per table. If that key already has history
                    ' rows with a maximum of 3, the new row gets 4; if it has none, it gets 1.
                    Case "履歴番号"
                        '履歴番号にはPKに合わせてMaxを判定する一文を配置する
                        strVALUE = "(SELECT CASE WHEN Max([履歴番号])IS NULL THEN 1 ELSE Max([履歴番号])+1 END FROM " & strTables & " WHERE " & strKEYWHERE & ")AS[履歴番号]"
                    Case "処理種別"
                        ' The action is written as the numeric value of the enum.
                        strVALUE = CType(intAction, Byte).ToString
                    Case "処理日時"
                        ' The time comes from SQL text evaluated by the server, not from the
                        ' client clock.
                        strVALUE = SQL_SERVER_NOW
                    Case "ユーザー名"
                        strVALUE = gobjDBRelate.GetSqlStringValue(gobjユーザー.ユーザーID)
                    Case "処理実施場所"
                        strVALUE = gobjDBRelate.GetSqlStringValue(g受付場所コード)
                    Case "給付種別"
                        strVALUE = gSystemMode.ToString
                    Case "処理端末"
                        strVALUE = gobjDBRelate.GetSqlStringValue(gobjIni情報.端末名称)
                End Select
            End If

            If String.IsNullOrEmpty(strVALUE) Then
                'デフォルトはフィールド名になる
                If intAction = HistoryAction.DELETE And (bolDeleteAfter = True) Then
                    ' In the VALUES form there is no base row to copy from, so every non-key,
                    ' non-bookkeeping column becomes NULL.
                    strVALUE = "NULL"
                Else
                    strVALUE = gobjDBRelate.GetSqlFieldName(strFIELD)
                End If
            End If

            If ii > 0 Then strVALUES &= ","
            strVALUES &= strVALUE

        Next ii

        strInsert = "INSERT INTO " & strTables

        If intAction = HistoryAction.DELETE And (bolDeleteAfter = True) Then

            'INSERT INTO [履歴テーブル]([A列],[B列]...)VALUES(...)の形式で列名を列挙する
            strInsert &= " ("
            For kk = 0 To mHistoryField(intTable).Count - 1
                If kk > 0 Then strInsert &= ","
                strInsert &= gobjDBRelate.GetSqlFieldName(DirectCast(mHistoryField(intTable).Item(kk), String))
            Next kk
            '値の全項目の指定はカラム情報を得ている情報を流用する
            strInsert &= ") VALUES (" & strVALUES & ");"

        Else
            ' There is no column list here, so the values must follow the history table's column
            ' order. They do, because both the values and that order come from mHistoryField.
            strInsert &= " SELECT " & strVALUES & " FROM " & strBaseTable & " WHERE " & strKEYWHERE & ";"
        End If

        Return strInsert

    End Function

    ''' <summary>
    ''' Returns all history columns sorted by the key columns ascending and then by 履歴番号 descending,
    ''' so each key's newest entry comes first. An empty condition adds no WHERE and matches every
    ''' row.
    ''' </summary>
    Private Function getSqlHistorySelect(ByRef intTable As HistoryTable, ByRef strSqlWhere As String) As String

        Dim recKey() As FieldInfo
        Dim ii As Integer
        Dim strTables As String
        Dim strSort As String
        Dim strSelect As String

        strTables = getSqlTableName(TABLE_DB_HISTORY(intTable), TABLE_NAME_HISTORY(intTable))

        '検索キー対象項目の取得
        recKey = Nothing
        ' For an unknown table recKey stays Nothing, and the rows are sorted by 履歴番号 alone.
        Select Case intTable
            Case HistoryTable.給付情報
                recKey = getKeyFieldInfoProvision()
            Case HistoryTable.個人情報
                recKey = getKeyFieldInfoPerson()
            Case HistoryTable.振込情報
                recKey = getKeyFieldInfoPayInfo(True)
            Case HistoryTable.返金口座情報
                recKey = getKeyFieldInfoPayInfo(False)
            Case HistoryTable.メモ情報
                recKey = getKeyFieldInfoMemo()
        End Select

        strSort = String.Empty

        'キー項目を並び替え条件の最も外側に指定する
        If recKey IsNot Nothing Then
            For ii = 0 To recKey.Length - 1
                If ii > 0 Then strSort &= ","
                strSort &= recKey(ii).SqlFieldName & " ASC"
            Next ii
            strSort &= ","
        End If
        '最も内側に履歴番号を指定する（Descの指定で最新が上に来る）
        strSort &= gobjDBRelate.GetSqlFieldName("履歴番号") & " DESC"

        strSelect = "SELECT * FROM " & strTables
        If String.IsNullOrEmpty(strSqlWhere) = False Then
            strSelect &= " WHERE " & strSqlWhere
        End If
        strSelect &= " ORDER BY " & strSort & ";"

        Return strSelect

    End Function

    'キー情報の一覧から、いずれかのキーに一致する履歴を取得するSQL文を生成する
    Private Function getSqlHistorySelect(ByRef intTable As HistoryTable, ByRef recKeys As ArrayList) As String

        ' Joins each key set's given fields with AND and the sets with OR. For example, (1, NONE,
        ' 500) and (2, 3, 600) become (種別コード=1 AND 世帯コード=500) OR (種別コード=2 AND 国籍区分=3 AND
        ' 世帯コード=600), with column names in GetSqlFieldName form.
        Dim ii As Integer
        Dim jj As Integer
        Dim fee() As FieldInfo
        Dim strAnd As String
        Dim strWhere As String

        strWhere = String.Empty

        For ii = 0 To recKeys.Count - 1

            fee = DirectCast(recKeys(ii), FieldInfo())

            strAnd = String.Empty
            For jj = 0 To fee.Length - 1
                If fee(jj).ValueValid = True Then
                    If String.IsNullOrEmpty(strAnd) = False Then strAnd &= " AND "
                    strAnd &= fee(jj).SqlFieldName & "=" & fee(jj).SqlFieldValue
                End If
            Next jj

            ' A key set with no given field adds nothing, instead of an empty pair of parentheses.
            ' If every set is empty, no WHERE is added at all.
            If String.IsNullOrEmpty(strAnd) = False Then
                If String.IsNullOrEmpty(strWhere) = False Then strWhere &= " OR "
                strWhere &= "(" & strAnd & ")"
            End If

        Next ii

        Return getSqlHistorySelect(intTable, strWhere)

    End Function

End Class
