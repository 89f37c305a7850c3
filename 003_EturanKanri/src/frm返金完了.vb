''' <summary>
''' 返金完了画面。返金対象の世帯の返金が済んだことを、返金日として登録する。
''' </summary>
Public Class frm返金完了
    Inherits frm返金系画面ベース

    Protected Overrides Sub InitializeControls()
        Me.Text &= "　返金完了"
        Me.btnAccept.Text = "返金" & vbLf & "完了"
        Me.SetDeclineControl(False)
        Me.SetRepaymentControl(True)
    End Sub

    ''' <summary>返金対象登録済みで、返金が済んでいない世帯</summary>
    Protected Overrides Function IsEnabledRepayment() As Boolean
        Return Me.m返金対象登録日D <> Nothing And MyBase.IsEnabledRepayment()
    End Function

    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' 完了を登録すると、この世帯は返金系の画面で登録できなくなる
        If MessageBox.Show("返金完了を登録します。" & vbCrLf & "完了を登録すると、返金の登録を変更することはできません。" & _
                           vbCrLf & vbCrLf & "処理を実行しますか？", Me.Text, MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        ' Only the 返金日 is written, with an empty UpdateAcceptData. Once it is set, the base
        ' IsEnabledRepayment returns False, so btnAccept stays disabled for this household on
        ' every refund screen.
        Me.UpdateDBRepayment("返金日", New UpdateAcceptData)
    End Sub

End Class
