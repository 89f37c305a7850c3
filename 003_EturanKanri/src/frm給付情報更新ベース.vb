''' <summary>
''' 給付情報一括更新・給付情報全更新の基底フォーム。
''' 一括系ベースの一覧処理を引き継ぎ、給付情報の再計算(updateProvision)と
''' その進捗通知(OnUpdateProvisionActionProgress)を持つ。
''' 世帯ごとに世帯員の給付額を計算し直し(振込み済みなど給付額を変えられない状態では変えない)、
''' 指定があれば代表者を選び直して、変わった世帯だけを履歴付きで更新し、Log\給付情報更新*.log に書く。
''' </summary>
Public Class frm給付情報更新ベース
    Inherits frm受付一括系ベース

    ''' <summary>世帯主の続柄コード</summary>
    Private Const 世帯主続柄コード As String = "02"

    ''' <summary>全更新で再計算の対象とする進捗状況の区分</summary>
    Protected Enum myProgressInputEnum As Integer
        受付済P
        審査OK_NGP
        口座情報入力済P
        未申請P
    End Enum

    '''-------------------------------------------------------------------
    '''<summary>
    '''  給付情報を再計算する(全世帯)</summary>
    '''<param name="listProgress">対象とする進捗状況(myProgressInputEnum)の一覧。Nothingなら全世帯</param>
    '''<param name="isUpdateHouseholder">代表者を設定しなおす場合True</param>
    '''<param name="isOnlyTargetForHouseholder">代表者を給付対象者からのみ選ぶ場合True</param>
    '''<returns>更新できた場合True</returns>
    '''-------------------------------------------------------------------
    Protected Function updateProvision(ByVal listProgress As ArrayList, ByVal isUpdateHouseholder As Boolean, _
                                       ByVal isOnlyTargetForHouseholder As Boolean) As Boolean
        ' These four lists are parallel: index i of each describes one 定額給付情報 row, and the list
        ' overload reads them by that same index.
        Dim arrlstProvisionCode As New ArrayList
        Dim arrlstJutakuId As New ArrayList
        Dim arrlstProvisionId As New ArrayList
        Dim arrlstCurrentState As New ArrayList
        Dim strMessage As String = String.Empty
        Dim rs As ADODB.Recordset = Nothing

        ' Only rows of the current 種別コード (gSystemMode) with 状態フラグ below 保留P are read. Ordering by
        ' 世帯コード then 国籍区分 fixes the order in which households are processed and logged. If the
        ' query fails, nothing is recalculated and False is returned.
        If Not パラメータ付き実行("SELECT [国籍区分],[世帯コード],[代表者番号],[状態フラグ] FROM " & TableAccept("定額給付情報") & _
                               " WHERE [種別コード]=? AND [状態フラグ]<? ORDER BY [世帯コード],[国籍区分];", rs, strMessage, gSystemMode, CInt(ProgressCode.保留P)) Then
            ShowErrorMessageDB("給付情報の検索中にエラーが発生しました。", strMessage)
            Return False
        End If
        Try
            Do Until rs.EOF
                ' The progress filter runs here in code rather than in SQL because 未申請P maps to
                ' IsUpdateAccept, a function, not to a single code.
                Dim enmProgress As ProgressCode = GetDBProgressCode(rs.Fields("状態フラグ").Value)
                If isTargetProgressInput(listProgress, enmProgress) Then
                    arrlstProvisionCode.Add(GetDBInteger(rs.Fields("国籍区分").Value))
                    arrlstJutakuId.Add(GetDBLong(rs.Fields("世帯コード").Value))
                    arrlstProvisionId.Add(GetDBLong(rs.Fields("代表者番号").Value))
                    arrlstCurrentState.Add(enmProgress)
                End If
                rs.MoveNext()
            Loop
        Finally
            ' The recordset is closed in Finally even if a field conversion throws partway through
            ' the loop.
            rs.Close()
        End Try

        ' Both entry points go through the list overload, so they share one logging and progress
        ' path. An empty list still writes the start and end log lines.
        Return updateProvision(arrlstProvisionCode, arrlstJutakuId, arrlstProvisionId, arrlstCurrentState, isUpdateHouseholder, isOnlyTargetForHouseholder)
    End Function

    '''-------------------------------------------------------------------
    '''<summary>
    '''  給付情報を再計算する(一覧の世帯)</summary>
    '''<param name="arrlstProvisionCode">国籍区分の一覧</param>
    '''<param name="arrlstJutakuId">世帯コードの一覧</param>
    '''<param name="arrlstProvisionId">一覧の番号(代表者の個人番号)の一覧</param>
    '''<param name="arrlstCurrentState">現在の進捗状況の一覧</param>
    '''<param name="isUpdateHouseholder">代表者を設定しなおす場合True</param>
    '''<param name="isOnlyTargetForHouseholder">代表者を給付対象者からのみ選ぶ場合True</param>
    '''<returns>更新できた場合True</returns>
    '''-------------------------------------------------------------------
    Protected Function updateProvision(ByVal arrlstProvisionCode As ArrayList, ByVal arrlstJutakuId As ArrayList, _
                                       ByVal arrlstProvisionId As ArrayList, ByVal arrlstCurrentState As ArrayList, _
                                       ByVal isUpdateHouseholder As Boolean, ByVal isOnlyTargetForHouseholder As Boolean) As Boolean
        ' lngTarget is the household count, lngDone counts households calculated, and lngUpdated
        ' counts only those whose row was actually changed.
        Dim lngTarget As Long = arrlstJutakuId.Count
        Dim lngDone As Long = 0
        Dim lngUpdated As Long = 0
        Dim strState As String = "給付情報を計算しています。"
        Dim blnResult As Boolean = True

        ClearLogInfo()
        WriteLog(Date.Now.ToString(LOG_DATETIME_FORMAT) & vbTab & "開始" & vbTab & "対象 " & lngTarget.ToString & "件")
        ' Progress is reported once with 0 done before the loop, so the screen can show the target
        ' count before the first household finishes.
        OnUpdateProvisionActionProgress(lngDone, lngTarget, strState)
        For i As Integer = 0 To arrlstJutakuId.Count - 1
            Dim strLog As String = Nothing
            ' strLog stays Nothing when a household is unchanged or no longer found. It is set
            ' when the household was updated or an error occurred, and the result is False only on
            ' an error.
            blnResult = updateProvisionFamily(CInt(arrlstProvisionCode(i)), CLng(arrlstJutakuId(i)), CLng(arrlstProvisionId(i)), _
                                              CType(arrlstCurrentState(i), ProgressCode), isUpdateHouseholder, isOnlyTargetForHouseholder, strLog)
            If Not String.IsNullOrEmpty(strLog) Then
                WriteLog(Date.Now.ToString(LOG_DATETIME_FORMAT) & vbTab & "世帯コード " & arrlstJutakuId(i).ToString & vbTab & "国籍区分 " & arrlstProvisionCode(i).ToString & vbTab & strLog)
                ' An error also produces a log line, so a household is counted as updated only
                ' when the result is True as well.
                If blnResult Then lngUpdated += 1
            End If
            ' The first error stops the whole run, and the failing household is not counted. For
            ' example, with 10 targets and an error on the 4th, the end line logs 計算 3件.
            ' Households already committed stay committed, because each one uses its own
            ' transaction.
            If Not blnResult Then Exit For
            lngDone += 1
            OnUpdateProvisionActionProgress(lngDone, lngTarget, strState)
            ' DoEvents lets the form repaint progress during a long loop, which also means UI
            ' events can run between households.
            Application.DoEvents()
        Next

        ' After the loop, blnResult is False only when the loop exited early on an error.
        strState = If(blnResult, "給付情報の更新が終了しました。", "給付情報の更新を中断しました。")
        WriteLog(Date.Now.ToString(LOG_DATETIME_FORMAT) & vbTab & "終了" & vbTab & "計算 " & lngDone.ToString & "件" & vbTab & "更新 " & lngUpdated.ToString & "件")
        OnUpdateProvisionActionProgress(lngDone, lngTarget, strState)
        Return blnResult
    End Function

    '''-------------------------------------------------------------------
    '''<summary>
    '''  再計算の進捗を画面に反映する。画面ごとにオーバーライドする。</summary>
    '''<param name="intUpdatedCount">計算処理済み件数</param>
    '''<param name="intTargetCount">計算処理対象件数</param>
    '''<param name="strStateMessage">現在の状態を説明する文字列</param>
    '''-------------------------------------------------------------------
    Protected Overridable Sub OnUpdateProvisionActionProgress(ByRef intUpdatedCount As Long, ByRef intTargetCount As Long, ByRef strStateMessage As String)
    End Sub

    ''' <summary>全更新の条件(myProgressInputEnum の一覧)に合う進捗状況か。Nothingなら全て。</summary>
    Private Function isTargetProgressInput(ByVal listProgress As ArrayList, ByVal enmProgress As ProgressCode) As Boolean
        ' Nothing means no filter: every row below 保留P is a target.
        If listProgress Is Nothing Then Return True
        ' The listed categories are OR-ed, so one match is enough. An empty but non-Nothing list
        ' matches nothing.
        For Each enmInput As myProgressInputEnum In listProgress
            Select Case enmInput
                Case myProgressInputEnum.受付済P
                    If enmProgress = ProgressCode.受付P Then Return True
                Case myProgressInputEnum.審査OK_NGP
                    If enmProgress = ProgressCode.審査P Then Return True
                Case myProgressInputEnum.口座情報入力済P
                    If enmProgress = ProgressCode.口座登録P Then Return True
                Case myProgressInputEnum.未申請P
                    ' 未申請P is not a single ProgressCode; it defers to IsUpdateAccept, so it can
                    ' overlap the other categories.
                    If IsUpdateAccept(enmProgress) Then Return True
            End Select
        Next
        Return False
    End Function

    '''-------------------------------------------------------------------
    '''<summary>
    '''  1世帯の給付額・代表者を計算し直し、変わっていれば履歴付きで更新する</summary>
    '''<param name="strLog">更新した内容またはエラー(何もしなければNothing)</param>
    '''<returns>エラーが無ければTrue</returns>
    '''-------------------------------------------------------------------
    Private Function updateProvisionFamily(ByVal intKind As Integer, ByVal lngFamily As Long, ByVal lngHouseholder As Long, _
                                           ByVal enmProgress As ProgressCode, ByVal isUpdateHouseholder As Boolean, _
                                           ByVal isOnlyTargetForHouseholder As Boolean, ByRef strLog As String) As Boolean
        Dim strError As String = String.Empty
        Dim rs As ADODB.Recordset = Nothing
        Dim intPaySum, intCount As Integer

        ' 今の給付額計・世帯人数
        If Not パラメータ付き実行("SELECT [給付額計],[世帯人数] FROM " & TableAccept("定額給付情報") & _
                               " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strError, gSystemMode, intKind, lngFamily) Then
            ' Errors are returned through strLog so the caller can log them together with the
            ' household keys.
            strLog = "給付情報の検索中にエラーが発生しました。" & strError
            Return False
        End If
        Try
            ' If the row is gone, there is nothing to recalculate: this counts as success with
            ' strLog left Nothing, so nothing is logged or counted.
            If rs.EOF Then Return True
            intPaySum = GetDBInteger(rs.Fields("給付額計").Value)
            intCount = GetDBInteger(rs.Fields("世帯人数").Value)
        Finally
            rs.Close()
        End Try

        ' 世帯員(続柄コード・生年月日・個人番号の順)の給付額・辞退・給付対象・世帯主
        Dim strSQL As String = "SELECT p.[個人番号],p.[国籍区分]"
        ' Mode 1 uses the child-rearing decline flag and SQL_PAY_CHILD; every other mode uses the
        ' fixed-amount ones. Both are aliased to the same column names, so the read loop needs no
        ' branch.
        Select Case gSystemMode
            Case 1
                strSQL &= ",p.[子育て給付辞退フラグ]AS[辞退フラグ]," & SQL_PAY_CHILD & "AS[給付額V]"
            Case Else
                strSQL &= ",p.[定額給付辞退フラグ]AS[辞退フラグ]," & SQL_PAY_FIXED & "AS[給付額V]"
        End Select
        ' 対象V and 世帯主V are 0/1 flags computed in SQL from gobjDBRelate predicates written against
        ' the "p." alias.
        strSQL &= ",(CASE WHEN " & gobjDBRelate.GetSqlWhereTargetPerson(GOVERNMENT_NAME, gSystemMode, "p.") & " THEN 1 ELSE 0 END)AS[対象V]"
        strSQL &= ",(CASE WHEN " & gobjDBRelate.GetSqlValueHouseholderPerson(GOVERNMENT_NAME, gSystemMode, "p.", 世帯主続柄コード) & " THEN 1 ELSE 0 END)AS[世帯主V]"
        ' Members are selected by 世帯コード alone, across all 国籍区分, so the pay total covers every
        ' eligible member of the household.
        strSQL &= " FROM " & TableRecipient("個人情報") & " p WHERE p.[世帯コード]=?"
        ' This order decides who is picked first below: lowest 続柄コード, then earliest 生年月日, then
        ' lowest 個人番号.
        strSQL &= " ORDER BY p.[続柄コード]ASC,p.[生年月日]ASC,p.[個人番号]ASC;"
        If Not パラメータ付き実行(strSQL, rs, strError, lngFamily) Then
            strLog = "個人情報の検索中にエラーが発生しました。" & strError
            Return False
        End If
        ' lstPay and lstDecline stay parallel, holding one entry per eligible member in query
        ' order.
        Dim lstPay As New List(Of Integer)
        Dim lstDecline As New List(Of Boolean)
        ' Long.MinValue is the "not found yet" marker, so only the first member matching each rule
        ' is kept.
        Dim lng世帯主 As Long = Long.MinValue
        Dim lng対象者 As Long = Long.MinValue
        Try
            Do Until rs.EOF
                Dim bln対象 As Boolean = GetDBInteger(rs.Fields("対象V").Value) = 1
                If bln対象 Then
                    ' Negative amounts are clamped to 0 before they are summed.
                    lstPay.Add(Math.Max(GetDBInteger(rs.Fields("給付額V").Value), 0))
                    lstDecline.Add(GetDBString(rs.Fields("辞退フラグ").Value) = DEFAULT_TRUE_VALUE)
                End If
                ' 代表者は世帯の国籍区分の人から選ぶ(国籍区分は給付情報のキーのため)
                If GetDBInteger(rs.Fields("国籍区分").Value) = intKind Then
                    ' Only the first matching householder is taken. With
                    ' isOnlyTargetForHouseholder set, an ineligible householder is skipped, and a
                    ' later householder-flagged member can still be chosen.
                    If lng世帯主 = Long.MinValue AndAlso GetDBInteger(rs.Fields("世帯主V").Value) = 1 AndAlso _
                       (bln対象 OrElse Not isOnlyTargetForHouseholder) Then
                        lng世帯主 = GetDBLong(rs.Fields("個人番号").Value)
                    End If
                    ' Separately, the first eligible member of the household's 国籍区分 is kept as a
                    ' fallback representative.
                    If lng対象者 = Long.MinValue AndAlso bln対象 Then lng対象者 = GetDBLong(rs.Fields("個人番号").Value)
                End If
                rs.MoveNext()
            Loop
        Finally
            rs.Close()
        End Try

        ' The current representative is the default, so it stays unchanged when
        ' isUpdateHouseholder is False or no candidate was found. For example, if the householder
        ' is ineligible and isOnlyTargetForHouseholder is True, the first eligible member is
        ' chosen.
        Dim lngNewHouseholder As Long = lngHouseholder
        If isUpdateHouseholder Then
            ' 世帯主を優先し、いなければ最初の給付対象者
            If lng世帯主 <> Long.MinValue Then
                lngNewHouseholder = lng世帯主
            ElseIf lng対象者 <> Long.MinValue Then
                lngNewHouseholder = lng対象者
            End If
        End If
        ' The stored total and count are kept unless IsUnlockPaySum allows changes for this
        ' progress state.
        Dim intNewPaySum As Integer = intPaySum
        Dim intNewCount As Integer = intCount
        If gobjDBRelate.IsUnlockPaySum(enmProgress) Then
            Dim intPay() As Integer = lstPay.ToArray
            Dim bolDecline() As Boolean = lstDecline.ToArray
            intNewPaySum = GetValuePaySum(intPay.Length, intPay, bolDecline)
            ' The count is derived from the amounts alone, without the decline flags; only the pay
            ' sum receives the flags.
            intNewCount = GetValueTargetCount(intPay.Length, intPay)
        End If
        ' When nothing changed, True is returned with strLog still Nothing, so there is no write,
        ' no history and no log line.
        If intNewPaySum = intPaySum AndAlso intNewCount = intCount AndAlso lngNewHouseholder = lngHouseholder Then Return True

        ' strLog is set before the update so that a success logs old→new values, e.g. 給付額計
        ' 20000→40000. On failure it is overwritten with the error below.
        strLog = "給付額計 " & intPaySum.ToString & "→" & intNewPaySum.ToString & vbTab & "世帯人数 " & intCount.ToString & "→" & intNewCount.ToString & _
                 vbTab & "代表者番号 " & lngHouseholder.ToString & "→" & lngNewHouseholder.ToString
        ' The UPDATE and the history insert share one transaction, so any failure rolls both back
        ' together.
        Dim blnOK As Boolean = gobjDB.DbBeginTrans()
        If blnOK Then
            blnOK = パラメータ付き実行("UPDATE " & TableAccept("定額給付情報") & " SET [給付額計]=?,[世帯人数]=?,[代表者番号]=?" & _
                                    " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strError, _
                                    intNewPaySum, intNewCount, lngNewHouseholder, gSystemMode, intKind, lngFamily)
            If blnOK Then
                blnOK = gobjHistory.InsertHistoryProvision(gSystemMode, intKind, lngFamily, HistoryAction.UPDATE)
                ' The history object's own message is kept, because gobjDB's error text would not
                ' describe this failure.
                If Not blnOK Then strError = gobjHistory.ErrorMessage
            End If
            If blnOK Then blnOK = gobjDB.DbCommitTrans()
            ' The rollback also runs when the commit itself fails.
            If Not blnOK Then gobjDB.DbRollbackTrans()
        End If
        If Not blnOK Then
            ' When no step filled strError, as when BeginTrans or the commit fails, gobjDB.エラー内容
            ' is used instead.
            If String.IsNullOrEmpty(strError) Then strError = gobjDB.エラー内容
            strLog = "更新中にエラーが発生しました。" & strError
        End If
        Return blnOK
    End Function

End Class
