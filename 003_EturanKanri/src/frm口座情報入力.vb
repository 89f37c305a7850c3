''' <summary>
''' Form for registering account details on a record, built on frm個別受付. After a search,
''' DoSearch_SetControl decides whether the accept date can be edited and which buttons are enabled,
''' using the overridable DoSearch_SetControlBankInfo for the payment-method check. ActionAccept
''' checks the date, the progress, the account input and the progress change in that order, stops at
''' the first failure, then passes everything to UpdateDB. InitializeControls tags the payment
''' radios and calls InitializeControlsBankInfo, which derived forms override to lock the form to
''' one method.
''' </summary>
Public Class frm口座情報入力
    Inherits EturanKanri.frm個別受付

    Protected Overrides Sub ActionAccept(sender As Object, e As EventArgs)

        '-------------------------------------------------------------------------------
        '   ボタン押下処理
        '-------------------------------------------------------------------------------
        'CALLMETHOD（共通処理）
        '　事前チェック処理（エラーメッセージ表示）
        'SUBMETHOD（個別処理）
        '　入力データの取得
        'CALLMETHOD（共通処理）
        '　くり戻り理由のチェック
        '　進捗状況の更新(進捗状況が変更となる場合)
        '　更新
        '-------------------------------------------------------------------------------

        'CALLMETHOD（共通処理）
        '　事前チェック処理（エラーメッセージ表示）
        Dim objDate As Date = Me.GetValueAcceptDate()

        '返戻登録時はDataLoadedでセットしているため、空の場合は制御なし
        If Me.txtAcceptDate.Visible = False Then
            '空の場合
            If Me.m受付日D = Nothing Then
                '登録日時更新処理　事前チェック処理へ
                Me.ShowErrorMessageCommon(Me.lblH_AcceptDate.Text & "が登録されていません。データを確認してください。" & vbNewLine & _
                                          "問題がない場合は受付画面で登録をやりなおしてください。", _
                                          Me.btnAccept.Text.Replace(vbLf, String.Empty), _
                                          MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            ' With the box shown, a Nothing date from GetValueAcceptDate stops registration and no
            ' message is raised here.
            If objDate = Nothing Then
                Exit Sub
            End If
        End If

        Dim proCode As ProgressCode
        Dim arrBankInfo() As String

        'CALLMETHOD（共通処理）
        '　進捗状況の取得
        proCode = Me.GetValueProgress(ProgressCode.口座登録P)
        If proCode = ProgressCode.None Then
            Exit Sub
        End If

        'SUBMETHOD（個別処理）
        '　入力データの取得
        '　事前チェック処理（エラーメッセージ表示）
        arrBankInfo = Me.GetValueBankInfo(True, True)
        If arrBankInfo Is Nothing Then
            Exit Sub
        End If

        'CALLMETHOD（共通処理）
        '　くり戻り理由のチェック
        '　進捗状況の更新
        '　金額に変更がある場合、確認メッセージを表示し、はいを選択することでOKとする。
        If Me.AskSetProgress(proCode, True) = False Then
            '　進捗状況の更新
            '　金額に変更がある場合、確認メッセージを表示し、はいを選択することでOKとする。
            Exit Sub
        End If

        '受付結果
        '0　正常
        Dim strResult As String = Nothing
        ' "0" is set only when the progress returned is 口座登録P; for any other progress 審査結果S stays
        ' Nothing.
        If proCode = ProgressCode.口座登録P Then
            strResult = "0"
        End If

        Dim dataUpdate As New UpdateAcceptData
        dataUpdate.受付日D = objDate
        dataUpdate.審査結果S = strResult
        dataUpdate.口座情報S = arrBankInfo
        dataUpdate.組戻理由S = Me.GetValueAgain()

        'CALLMETHOD（共通処理）
        '　組戻理由のチェック
        '　進捗状況の更新（進捗状況を変更しない場合は現状を送り）
        '　更新
        Me.UpdateDB(proCode, dataUpdate)

    End Sub

	Protected Overrides Sub DoSearch_SetControl()

		'-------------------------------------------------------------------------------
		'   取得結果の表示
		'-------------------------------------------------------------------------------

        Select Case Me.m進捗状況I
            Case ProgressCode.発送P, ProgressCode.再発送P
                Me.txtAcceptDate.Visible = True
                Me.lblAcceptDate.Visible = False

                ' A record with no acceptance date defaults the box to the server's current date
                ' in Japanese era form; an existing date keeps the box text.
                If Me.m受付日D = Nothing Then
                    Me.txtAcceptDate.Text = C日付.和暦変換(Me.mServerNow, "gy年M月d日")
                End If

                Me.btnAcceptDate.Enabled = True
                Me.txtAcceptDate.Enabled = True

            Case Else
                ' Other states show the date read-only: the box text is copied to the label and
                ' the box is hidden, so ActionAccept falls back to m受付日D.
                Me.lblAcceptDate.Text = Me.txtAcceptDate.Text
                Me.lblAcceptDate.Visible = True
                Me.txtAcceptDate.Visible = False
        End Select

        ' Registration needs a passing payment-method check plus progress 1 to 6, 辞退P, or 振込P with
        ' m振込み結果B False; for example, progress 3 with a valid method enables it, while 振込P with
        ' m振込み結果B True disables it.
        Dim bolFlg As Boolean = Me.DoSearch_SetControlBankInfo()

        If bolFlg Then
            bolFlg = (Me.m進捗状況I >= 1 And Me.m進捗状況I <= 6)
            If bolFlg = False Then
                bolFlg = Me.m進捗状況I = ProgressCode.辞退P
                If bolFlg = False Then
                    bolFlg = Me.m進捗状況I = ProgressCode.振込P And Me.m振込み結果B = False
                End If
            End If
        End If
        ' Search-only mode disables the button and function key 7 whatever the flag says.
        Me.btnAccept.Enabled = bolFlg And Me.IsSearchOnly = False

        Me.objFunction(7).EnabledNormal = bolFlg And Me.IsSearchOnly = False

        ' bolFlg is reset and reused; key 6 is enabled only for 振込P with m審査結果B True and payment
        ' method "3".
        If Me.objFunction(6).UsableNormal Then
            bolFlg = False
            If Me.m進捗状況I = ProgressCode.振込P AndAlso Me.m審査結果B Then
                Select Case Me.m支給方法区分C
                    Case "3"c
                        bolFlg = True
                End Select
            End If

            Me.objFunction(6).EnabledNormal = bolFlg And Me.IsSearchOnly = False
        End If

    End Sub

    ''' <summary>
    ''' Returns False only for code "3", which disables both radios; "1", "2" and unlisted codes
    ''' enable bank and post office.
    ''' </summary>
    Protected Overridable Function DoSearch_SetControlBankInfo() As Boolean

		'-------------------------------------------------------------------------------
		'   取得結果の表示
		'-------------------------------------------------------------------------------
		Dim boolFlg As Boolean
        
        boolFlg = True
        Select Case Me.m支給方法区分C
            Case "1"c, "2"c
                Me.rdoSupplyWayBank.Enabled = True
                Me.rdoSupplyWayPostOffice.Enabled = True
            Case "3"c
                Me.rdoSupplyWayBank.Enabled = False
                Me.rdoSupplyWayPostOffice.Enabled = False
                boolFlg = False

                ' Each side compares its test with False, so the warning shows only when progress
                ' is not 辞退P and an acceptance date exists.
                If Me.m進捗状況I = ProgressCode.辞退P = False And Me.m受付日D = Nothing = False Then
                    Me.ShowErrorMessageCommon("給付方法が振込ではありません。", Me.Text)
                End If
            Case Else
                Me.rdoSupplyWayBank.Enabled = True
                Me.rdoSupplyWayPostOffice.Enabled = True
        End Select

        Return boolFlg

    End Function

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

    Protected Overridable Sub InitializeControlsBankInfo()

        'タイトル
        Me.Text = Me.Text & "　口座情報入力(一般)"

        'ボタンテキスト
        Me.btnAccept.Text = "口座" & vbLf & "登録"

        Me.rdoSupplyWayBank.Enabled = True
        Me.rdoSupplyWayPostOffice.Enabled = True
        ' Cash can never be selected here; bank and post office stay open until the search result
        ' narrows them.
        Me.rdoSupplyWayCash.Enabled = False

    End Sub

End Class
