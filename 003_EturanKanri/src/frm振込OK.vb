''' <summary>
''' 振込ＯＫ画面。振込データを作成した世帯(または振込ＮＧの世帯)に、振込結果「正常」(支給完了)を登録する。
''' </summary>
Public Class frm振込OK
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text &= "　振込ＯＫ"
        Me.btnAccept.Text = "振込" & vbLf & "ＯＫ"
    End Sub

    ''' <summary>
    ''' OrElse with the inner And means a 振込P household qualifies only while m振込み結果B is False. For
    ''' example, 振込P with the result already OK leaves the button disabled.
    ''' </summary>
    Protected Overrides Sub DoSearch_SetControl()
        ' 受付日は表示だけ
        Me.lblAcceptDate.Text = Me.txtAcceptDate.Text
        Me.lblAcceptDate.Visible = True
        Me.txtAcceptDate.Visible = False

        ' 振込データ作成済み、または振込ＮＧの世帯だけ登録できる
        Dim enable As Boolean = (Me.m進捗状況I = ProgressCode.データ作成P) OrElse
                                (Me.m進捗状況I = ProgressCode.振込P And Not Me.m振込み結果B)
        Me.btnAccept.Enabled = enable And Not Me.IsSearchOnly
    End Sub

    ''' <summary>
    ''' Unlike the NG screen, there is no reason input and no separate field write before UpdateDB.
    ''' </summary>
    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objProgress As ProgressCode = Me.GetValueProgress(ProgressCode.振込P)
        If objProgress = ProgressCode.None Then
            Exit Sub
        End If

        ' 支給完了の確認
        If Not Me.AskSetProgress(objProgress, True) Then
            Exit Sub
        End If

        Dim pUpdate As New UpdateAcceptData
        ' 振込結果 "0" は振込Pを登録するときだけ
        If objProgress = ProgressCode.振込P Then
            pUpdate.振込結果S = ACCEPT_TRUE_VALUE
        End If

        ' For a progress other than 振込P, only the progress value is passed and 振込結果S stays unset.
        Me.UpdateDB(objProgress, pUpdate)
    End Sub

End Class
