''' <summary>
''' Bank variant of the account form: on init it selects and locks the bank radio, and after a
''' search it accepts only payment code "1", rejecting "2" and "3".
''' </summary>
Public Class frm口座情報入力一般
    Inherits EturanKanri.frm口座情報入力

    Protected Overrides Function DoSearch_SetControlBankInfo() As Boolean

		'-------------------------------------------------------------------------------
		'   取得結果の表示
		'-------------------------------------------------------------------------------
		Dim boolFlg As Boolean

        boolFlg = True
        Select Case Me.m支給方法区分C
            Case "1"c
                Me.rdoSupplyWayBank.Enabled = True
            ' A rejected code disables the bank radio and returns False, which keeps the register
            ' button disabled in DoSearch_SetControl.
            Case "2"c, "3"c
                Me.rdoSupplyWayBank.Enabled = False
                boolFlg = False

                If Me.m進捗状況I = ProgressCode.辞退P = False And Me.m受付日D = Nothing = False Then
                    Me.ShowErrorMessageCommon("給付方法が" & Me.rdoSupplyWayBank.Text & "ではありません。", Me.Text)
                End If
            ' Unlisted codes preselect bank and return True, so registration can still go ahead.
            Case Else
                Me.rdoSupplyWayBank.Checked = True
                Me.rdoSupplyWayBank.Enabled = True
        End Select

        Return boolFlg

    End Function

    ''' <summary>
    ''' Repeats the base steps; InitializeControlsBankInfo below sets the title and the locked
    ''' radios.
    ''' </summary>
    Protected Overrides Sub InitializeControls()

        '-------------------------------------------------------------------------------
        '   コントロールならびにクラス変数の初期化
        '-------------------------------------------------------------------------------

        Me.SetAgainControl(False)

        Me.rdoSupplyWayBank.Tag = "SelectFix"
        Me.rdoSupplyWayPostOffice.Tag = Me.rdoSupplyWayBank.Tag
        Me.rdoSupplyWayCash.Tag = Me.rdoSupplyWayBank.Tag

        Me.InitializeControlsBankInfo()

    End Sub

    Protected Overrides Sub InitializeControlsBankInfo()

        'タイトル
        Me.Text = Me.Text & "　口座情報入力(銀行)"

        'ボタンテキスト
        Me.btnAccept.Text = "口座" & vbLf & "登録"

        '給付方法
        Me.rdoSupplyWayBank.Checked = True
        ' Only the bank radio stays usable, matching the single code this form accepts.
        Me.rdoSupplyWayPostOffice.Enabled = False
        Me.rdoSupplyWayCash.Enabled = False

    End Sub

End Class
