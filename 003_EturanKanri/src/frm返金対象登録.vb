''' <summary>
''' 返金対象登録画面。支給が完了した世帯で、返金する世帯員に返金対象の印を付け、返金対象登録日を登録する。
''' </summary>
Public Class frm返金対象登録
    Inherits frm返金系画面ベース

    Protected Overrides Sub InitializeControls()
        Me.Text &= "　返金対象登録"
        Me.btnAccept.Text = "返金" & vbLf & "対象"
        Me.SetDeclineControl(False)
        Me.SetRepaymentControl(True)
    End Sub

    ''' <summary>支給完了(振込P・振込結果正常)で、返金が済んでいない世帯</summary>
    Protected Overrides Function IsEnabledRepayment() As Boolean
        ' Registration needs progress 振込P, m振込み結果B True and no 返金日 yet.
        Return Me.m進捗状況I = ProgressCode.振込P And Me.m振込み結果B And MyBase.IsEnabledRepayment()
    End Function

    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' IndexOf returns -1 when no member is flagged True, so at least one member must be
        ' selected before anything is written.
        If Array.IndexOf(Me.mE返金対象B, True) < 0 Then
            Me.ShowErrorMessageInput("返金対象の世帯員を選択してください。")
            Exit Sub
        End If

        Me.UpdateDBRepayment("返金対象登録日", New UpdateAcceptData)
    End Sub

End Class
