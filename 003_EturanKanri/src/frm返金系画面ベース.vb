''' <summary>
''' 返金系画面(返金対象登録・返金口座登録・返金完了)の基底フォーム。個別受付の画面を使い、
''' 受付系画面ベース.IsFormRepayment が True になることで、返金用の進捗タブと返金口座情報テーブルを使う。
''' 返金の処理日(定額給付情報)を登録してから、世帯員の返金対象・返金口座を UpdateDB で登録する。
''' </summary>
Public Class frm返金系画面ベース
    Inherits frm個別受付

    Protected Overrides Sub DoSearch_SetControl()
        ' 受付日は表示だけ
        Me.lblAcceptDate.Text = Me.txtAcceptDate.Text
        Me.lblAcceptDate.Visible = True
        Me.txtAcceptDate.Visible = False

        Me.btnAccept.Enabled = Me.IsEnabledRepayment() And Not Me.IsSearchOnly
    End Sub

    ''' <summary>表示中の世帯にこの画面の登録ができるか(返金が済んでいない世帯)</summary>
    Protected Overridable Function IsEnabledRepayment() As Boolean
        Return Me.m返金日D = Nothing
    End Function

    ''' <summary>
    ''' 定額給付情報の返金の処理日(strDateField)を今日にして処理履歴を残し、続けて UpdateDB で
    ''' 世帯員の返金対象・返金口座情報を登録して表示しなおす。進捗状況は変えない。
    ''' </summary>
    Protected Sub UpdateDBRepayment(ByVal strDateField As String, ByVal udtData As UpdateAcceptData)
        Dim datToday As Date = If(Me.mServerNow = Nothing, Date.Today, Me.mServerNow.Date)
        Dim strError As String = Nothing
        Dim rs As ADODB.Recordset = Nothing
        Dim blnExec As Boolean = gobjDB.DbBeginTrans()
        If Not blnExec Then strError = gobjDB.エラー内容
        If blnExec Then
            blnExec = パラメータ付き実行("UPDATE " & Me.TableAccept("定額給付情報") & " SET [" & strDateField & "]=?" & _
                                         " WHERE [種別コード]=? AND [国籍区分]=? AND [世帯コード]=?;", rs, strError, _
                                         datToday, gSystemMode, Me.m国籍区分I, Me.m世帯コードL)
        End If
        If blnExec Then
            blnExec = gobjHistory.InsertHistoryProvision(gSystemMode, Me.m国籍区分I, Me.m世帯コードL, HistoryAction.UPDATE)
            If Not blnExec Then strError = gobjHistory.ErrorMessage
        End If
        If blnExec Then
            blnExec = gobjDB.DbCommitTrans()
            If Not blnExec Then strError = gobjDB.エラー内容
        End If
        If Not blnExec Then
            gobjDB.DbRollbackTrans()
            Me.ShowErrorMessageDB(Me.btnAccept.Text.Replace(vbLf, String.Empty) & "の登録中にエラーが発生しました。", strError)
            Exit Sub
        End If

        Me.UpdateDB(Me.m進捗状況I, udtData)
    End Sub

End Class
