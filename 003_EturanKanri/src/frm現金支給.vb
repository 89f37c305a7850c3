' Specializes the inherited bank-info entry form for cash payments: the supply method is fixed to
' cash and the bank and post-office choices are disabled. A setting row decides whether a method
' must be specified, and function key 6 is set up accordingly. After a search, the record's
' payment-method code decides whether cash completion is possible. On accept, the date, progress,
' account info and result codes are gathered and handed to UpdateDB.
Option Explicit On
Option Strict On

Public Class frm現金支給
    Inherits frm口座情報入力

    ''' <summary>
    ''' 画面項目の初期設定をする。
    ''' </summary>
    Protected Overrides Sub InitializeControlsBankInfo()
        Me.Text = Me.Text & "　現金支給"

        ' Ｆ１「受付」
        Me.btnAccept.ForeColor = Color.Red
        Me.btnAccept.Text = "支給" & vbLf & "完了"

        '給付方法は「現金支給」固定、クリック禁止
        Me.rdoSupplyWayCash.Checked = True
        Me.rdoSupplyWayBank.Enabled = False
        Me.rdoSupplyWayPostOffice.Enabled = False

        mSupplyWayNecessary = False
        ' The query turns 属性１ of the row whose キー１ is '101' into 1 or 0. If no row is returned, or
        ' the query fails, mSupplyWayNecessary keeps the False set just above.
        Dim SQL字句 As String = "SELECT" _
                                & " (CASE [属性１] WHEN '1' THEN 1 ELSE 0 END)AS[区分指定必須V]" _
                                & " FROM " & TableAccept("v項目名_詳細設定") _
                                & " WHERE [キー１]='101';"
        Dim ｒｓ As ADODB.Recordset = Nothing
        If gobjDB.RsSelect(SQL字句, ｒｓ, 60) Then
            Try
                If Not ｒｓ.EOF Then
                    mSupplyWayNecessary = GetDBInteger(ｒｓ.Fields("区分指定必須V").Value) = 1
                End If
            Catch ex As Exception
                ShowErrorMessageDB("自治体情報の確認中にエラーが発生しました。", ex.Message)
            Finally
                ｒｓ.Close()
            End Try
        Else
            ShowErrorMessageDB("自治体情報の確認中にエラーが発生しました。", gobjDB.エラー内容)
        End If
        ｒｓ = Nothing

        mSupplyWaySaved = mSupplyWayNecessary

        '交付通知書 一応区分は設定しておく
        If mSupplyWayNecessary Then
            ' Function key 6 gets its label only when the flag is set, and it stays disabled.
            objFunction(6).TextNormal = "交付" & vbLf & "通知書"
            objFunction(6).EnabledNormal = False
        End If
    End Sub

    ''' <summary>
    ''' 支給方法の入力状態を設定する。
    ''' </summary>
    Protected Overrides Function DoSearch_SetControlBankInfo() As Boolean
        Dim RetExistFrame As Boolean = True
        ' Code '3' leaves cash selectable. Codes '1' and '2' disable it and make the method return
        ' False. Any other value, blank included, forces cash to be checked.
        Select Case m支給方法区分C
            Case "3"c
                Me.rdoSupplyWayCash.Enabled = True
            Case "1"c, "2"c
                Me.rdoSupplyWayCash.Enabled = False
                RetExistFrame = False
                If m進捗状況I <> ProgressCode.辞退P And m受付日D <> Nothing Then   '辞退はメッセージを表示しない
                    ShowErrorMessageCommon("給付方法が" & Me.rdoSupplyWayCash.Text & "ではありません。", Me.Text)
                End If
            Case Else
                Me.rdoSupplyWayCash.Checked = True
                Me.rdoSupplyWayCash.Enabled = True
        End Select

        Return RetExistFrame
    End Function

    ''' <summary>
    ''' 受付処理。
    ''' </summary>
    Protected Overrides Sub ActionAccept(ByVal sender As Object, ByVal e As System.EventArgs)
        '受付日
        Dim Pr_AcceptDate As Date = Me.GetValueAcceptDate
        ' When the date box is hidden, the stored m受付日D is tested, but Pr_AcceptDate from
        ' GetValueAcceptDate is what gets written.
        If Me.txtAcceptDate.Visible = False Then
            '個別受付の場合に受付日が未入力なら処理終了
            If Me.m受付日D = Nothing Then
                Me.ShowErrorMessageCommon(Me.lblH_AcceptDate.Text & "が登録されていません。データを確認してください。" & vbCrLf & "問題がない場合は受付画面で登録をやりなおしてください。", Me.btnAccept.Text.Replace(vbLf, String.Empty), MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            '一括受付の場合に受付日が未入力なら処理終了
            If Pr_AcceptDate = Nothing Then
                ' The batch path exits here without showing any message.
                Exit Sub
            End If
        End If

        '進捗状況
        Dim Pr_ProgressCode As ProgressCode = Me.GetValueProgress(ProgressCode.振込P)
        If Pr_ProgressCode = ProgressCode.None Then
            'キャンセル
            Exit Sub
        End If

        '口座情報
        Dim Pr_InfoBank() As String = Me.GetValueBankInfo(True, True)
        If Pr_InfoBank Is Nothing Then
            'キャンセル
            Exit Sub
        End If

        '確認ダイアログ
        If Me.AskSetProgress(Pr_ProgressCode, True) = False Then
            Exit Sub
        End If

        Dim Pr_ResultExamination As String = Nothing
        ' Only progress 振込P sets "0", which goes into both 審査結果S and 振込結果S. Any other progress
        ' leaves both Nothing.
        If Pr_ProgressCode = ProgressCode.振込P Then
            Pr_ResultExamination = "0"
        End If

        ' The filled UpdateAcceptData and the chosen progress code are the only inputs passed to
        ' UpdateDB.
        Dim objForm受付 As New frm個別受付.UpdateAcceptData
        With objForm受付
            .受付日D = Pr_AcceptDate
            .審査結果S = Pr_ResultExamination
            .口座情報S = Pr_InfoBank
            .振込結果S = Pr_ResultExamination
            .組戻理由S = Me.GetValueAgain
        End With

        '更新
        UpdateDB(Pr_ProgressCode, objForm受付)
    End Sub

End Class
