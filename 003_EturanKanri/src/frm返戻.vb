''' <summary>
''' Specializes the individual reception form for returns: it hides the acceptance-date and
''' bank-account controls and relabels the accept button. On accept, it reads a return reason,
''' confirms the progress change, then saves progress 返戻P with that reason through UpdateDB.
''' </summary>
Public Class frm返戻
    Inherits frm個別受付

    Protected Overrides Sub DoSearch_SetControl()
        ' Progress values 1 through 6 enable accept directly, so 3 enables it while 7 falls
        ' through to the checks below.
        Dim blnEnableAccept As Boolean = (m進捗状況I >= 1 And m進捗状況I <= 6)

        If Not blnEnableAccept Then
            blnEnableAccept = m進捗状況I = ProgressCode.辞退P  '辞退だった場合[Accept]ボタンを押し、進捗状況を"返戻報告済"へ変更する
            If Not blnEnableAccept Then
                '返戻登録が行われた時の振込み結果が消えるので再度実施する場合[Accept]を押し再登録する
                blnEnableAccept = m進捗状況I = ProgressCode.振込P And Not m振込み結果B  '振込みまで行った時点で取り消された場合 は再度実施できる
            End If
        End If

        btnAccept.Enabled = blnEnableAccept And Not IsSearchOnly
        ' Function key 7 also needs progress below 4, so progress 5 enables the button but not the
        ' key.
        objFunction(7).EnabledNormal = blnEnableAccept And m進捗状況I < 4 And Not IsSearchOnly
    End Sub

    Protected Overrides Sub InitializeControls()
        lblH_AcceptDate.Visible = False  '受付日 非表示
        txtAcceptDate.Visible = False    '受付日
        btnAcceptDate.Visible = False    '受付日
        pnlBankInfo.Visible = False   '振込み先口座情報更新グループ 非表示

        SetDeclineControl(False)

        Me.Text += "　返戻"
        btnAccept.Text = "返戻"
        SetReasonControl(NGCodeKind.返戻理由I)
        SetNotReachControl(True)

    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As EventArgs)

        Dim intReason As Char = GetValueReason()
        ' GetValueReason returns ChrW(0) when no reason is obtained, so nothing is saved.
        If intReason = ChrW(0) Then Exit Sub
        Dim objUpdData As UpdateAcceptData

        '進捗状況のチェック
        If Not AskSetProgress(ProgressCode.返戻P, False) Then Exit Sub

        objUpdData = New UpdateAcceptData

        '進捗状況情報コピー
        With objUpdData
            .返戻理由C = intReason
        End With

        ' The reason is saved only through objUpdData, together with the new progress.
        UpdateDB(ProgressCode.返戻P, objUpdData)

    End Sub

End Class
