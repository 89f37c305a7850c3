''' <summary>
''' 返金口座登録画面。返金対象の世帯の返金口座(銀行・ゆうちょ)を返金口座情報に登録し、返金口座登録日を登録する。
''' </summary>
Public Class frm返金口座登録
    Inherits frm返金系画面ベース

    Protected Overrides Sub InitializeControls()
        Me.Text &= "　返金口座登録"
        Me.btnAccept.Text = "口座" & vbLf & "登録"
        Me.SetDeclineControl(False)
        ' The cash option is switched off after the base refund controls are set up, so only
        ' account-type choices remain.
        Me.SetRepaymentControl(True)
        ' 返金口座は銀行かゆうちょ
        Me.rdoSupplyWayCash.Enabled = False
    End Sub

    ''' <summary>返金対象登録済みで、返金が済んでいない世帯</summary>
    Protected Overrides Function IsEnabledRepayment() As Boolean
        ' An unset Date equals Nothing, so a household with no 返金対象登録日 is refused. "And" evaluates
        ' both sides, which also applies the base not-yet-repaid check.
        Return Me.m返金対象登録日D <> Nothing And MyBase.IsEnabledRepayment()
    End Function

    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim arrBankInfo() As String = Me.GetValueBankInfo(True, True)
        ' A Nothing result from GetValueBankInfo stops the action before any date is written.
        If arrBankInfo Is Nothing Then
            Exit Sub
        End If

        Dim dataUpdate As New UpdateAcceptData
        ' The account array rides in UpdateAcceptData, so UpdateDB stores it after the 返金口座登録日 has
        ' been set.
        dataUpdate.口座情報S = arrBankInfo
        Me.UpdateDBRepayment("返金口座登録日", dataUpdate)
    End Sub

End Class
