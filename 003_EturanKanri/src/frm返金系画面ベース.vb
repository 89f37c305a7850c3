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

        ' Accept is enabled only when the subclass rule allows it and the screen is not opened for
        ' searching only.
        Me.btnAccept.Enabled = Me.IsEnabledRepayment() And Not Me.IsSearchOnly
    End Sub

    ''' <summary>表示中の世帯にこの画面の登録ができるか(返金が済んでいない世帯)</summary>
    Protected Overridable Function IsEnabledRepayment() As Boolean
        ' An unset Date compares equal to Nothing, so True means no 返金日 has been recorded yet.
        Return Me.m返金日D = Nothing
    End Function

    ''' <summary>
    ''' 定額給付情報の返金の処理日(strDateField)を今日にして処理履歴を残し、続けて UpdateDB で
    ''' 世帯員の返金対象・返金口座情報を登録して表示しなおす。進捗状況は変えない。
    ''' </summary>
    Protected Sub UpdateDBRepayment(ByVal strDateField As String, ByVal udtData As UpdateAcceptData)
        ' The server's date is used when it is known, and the local Date.Today when mServerNow is
        ' unset.
        Dim datToday As Date = If(Me.mServerNow = Nothing, Date.Today, Me.mServerNow.Date)
        ' The button caption without its line break serves as the label (for example "口座" & vbLf &
        ' "登録" becomes "口座登録"). If this date write fails, UpdateDB is skipped.
        If Not Me.UpdateDBProvisionField(strDateField, datToday, True, Me.btnAccept.Text.Replace(vbLf, String.Empty)) Then Exit Sub

        ' The current progress value is passed back unchanged, so the refund steps never move the
        ' household's 進捗状況.
        Me.UpdateDB(Me.m進捗状況I, udtData)
    End Sub

End Class
