''' <summary>
''' Adapts the individual receipt screen to record a 審査ＮＧ result. It relabels the form and accept
''' button and sets up the reason control with NGCodeKind.不備理由I. After each search, it picks the
''' date control and enables buttons from the current progress. On accept, it gathers the date,
''' progress, reason and bank info, asks for confirmation, then calls UpdateDB.
''' </summary>
Public Class frm審査NG
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text = Me.Text & "　審査ＮＧ"
        Me.btnAccept.Text = "審査" & vbLf & "ＮＧ"
        Me.SetReasonControl(NGCodeKind.不備理由I)
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        ' Only 発送P and 再発送P get an editable date box, which defaults to the server date in
        ' Japanese-era form when no receipt date is stored; every other progress shows a read-only
        ' label copying the box text.
        Select Case Me.m進捗状況I
            Case ProgressCode.発送P, ProgressCode.再発送P
                Me.txtAcceptDate.Visible = True
                Me.lblAcceptDate.Visible = False
                If Me.m受付日D = Nothing Then
                    Me.txtAcceptDate.Text = C日付.和暦変換(Me.mServerNow, "gy年M月d日")
                End If
                Me.btnAcceptDate.Enabled = True
                Me.txtAcceptDate.Enabled = True
            Case Else
                Me.lblAcceptDate.Text = Me.txtAcceptDate.Text
                Me.lblAcceptDate.Visible = True
                Me.txtAcceptDate.Visible = False
        End Select
        Dim enable As Boolean
        ' Accept is enabled for progress 1 to 6, for 辞退P, or for 振込P when m振込み結果B is False, and
        ' never in search-only mode.
        enable = ((Me.m進捗状況I >= 1) And (Me.m進捗状況I <= 6))
        If enable = False Then
            enable = (Me.m進捗状況I = ProgressCode.辞退P)
            If enable = False Then
                enable = ((Me.m進捗状況I = ProgressCode.振込P) And (Me.m振込み結果B = False))
            End If
        End If

        Me.btnAccept.Enabled = enable And (Me.IsSearchOnly = False)
        If enable Then
            ' Function key 7 is narrower than accept: progress 2 enables both, while progress 5
            ' enables it only when it is 審査P with m審査結果B False.
            enable = (Me.m進捗状況I < 4)
            If enable = False Then
                enable = ((Me.m進捗状況I = ProgressCode.審査P) And (Me.m審査結果B = False))
            End If
        End If
        Me.objFunction(7).EnabledNormal = enable And (Me.IsSearchOnly = False)
    End Sub
    '登録処理
    Protected Overrides Sub ActionAccept(sender As Object, e As EventArgs)
        Dim AcceptDate As Date = Me.GetValueAcceptDate
        ' With the box visible, a Nothing date means the entered date was rejected; with it
        ' hidden, a stored receipt date is required.
        If Me.txtAcceptDate.Visible Then
            If AcceptDate = Nothing Then
                Exit Sub
            End If
        Else
            If Me.m受付日D = Nothing Then
                Me.ShowErrorMessageCommon( _
                            Me.lblH_AcceptDate.Text & _
                             "が登録されていません。データを確認してください。" & vbCrLf & _
                             "問題がない場合は受付画面で登録をやりなおしてください。", _
                             Me.btnAccept.Text.Replace(vbLf, String.Empty), MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        End If

        ' Each getter returns a sentinel (None, Chr(0), Nothing) on failure, which stops before
        ' confirmation so nothing is written.
        Dim Progress As ProgressCode = Me.GetValueProgress(ProgressCode.審査P)
        If Progress = ProgressCode.None Then
            Exit Sub
        End If

        Dim Reason As Char = Me.GetValueReason()
        If Reason = Chr(0) Then
            Exit Sub
        End If

        Dim AccountingItems() As String = Me.GetValueBankInfo(False, False)
        If AccountingItems Is Nothing Then
            Exit Sub
        End If

        If Me.AskSetProgress(Progress, False) = False Then
            Exit Sub
        End If

        Dim passed As String = Nothing
        ' 審査結果S is "1" only when the chosen progress is 審査P, otherwise Nothing.
        If (Progress = ProgressCode.審査P) Then
            passed = "1"
        End If
        Dim item As New UpdateAcceptData
        item.受付日D = AcceptDate
        item.審査結果S = passed
        item.不備理由C = Reason
        item.口座情報S = AccountingItems
        Me.UpdateDB(Progress, item)
    End Sub
End Class
