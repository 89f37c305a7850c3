''' <summary>
''' Post-office variant of the account form: on init it selects and locks the post-office radio, and
''' after a search it accepts only payment code "2".
''' </summary>
Public Class frm口座情報入力ゆうちょ
    Inherits EturanKanri.frm口座情報入力

    Protected Overrides Function DoSearch_SetControlBankInfo() As Boolean

		'-------------------------------------------------------------------------------
		'   取得結果の表示
		'-------------------------------------------------------------------------------
		Dim boolFlg As Boolean

        boolFlg = True
        Select Case Me.m支給方法区分C
            Case "2"c
                Me.rdoSupplyWayPostOffice.Enabled = True
            ' Codes "1" and "3" disable the radio and block registration, with a warning that
            ' names the radio.
            Case "1"c, "3"c
                Me.rdoSupplyWayPostOffice.Enabled = False
                boolFlg = False

                If Me.m進捗状況I = ProgressCode.辞退P = False And Me.m受付日D = Nothing = False Then
                    Me.ShowErrorMessageCommon("給付方法が" & Me.rdoSupplyWayPostOffice.Text & "ではありません。", Me.Text)
                End If
            ' Unlisted codes preselect post office and still pass.
            Case Else
                Me.rdoSupplyWayPostOffice.Checked = True
                Me.rdoSupplyWayPostOffice.Enabled = True
        End Select

        Return boolFlg

    End Function

    Protected Overrides Sub InitializeControlsBankInfo()

        'タイトル
        Me.Text = Me.Text & "　口座情報入力(ゆうちょ)"

        'ボタンテキスト
        Me.btnAccept.Text = "口座" & vbLf & "登録"

        '給付方法
        Me.rdoSupplyWayPostOffice.Checked = True
        Me.rdoSupplyWayBank.Enabled = False
        Me.rdoSupplyWayCash.Enabled = False

    End Sub


End Class
