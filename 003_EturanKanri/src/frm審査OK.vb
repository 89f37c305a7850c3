''' <summary>
''' Customizes the shared 個別受付 screen for the 審査ＯＫ step. InitializeControls relabels the form and
''' reads one DB setting into mSupplyWayNecessary. DoSearch_SetControl then enables the date entry,
''' the accept button and function keys 6 and 7 from the loaded progress and result fields.
''' ActionAccept checks the date, progress and bank data, asks for confirmation, packs the values
''' into UpdateAcceptData and hands them to UpdateDB. ActionAccept reads the mSupplyWayNecessary
''' flag that InitializeControls set.
''' </summary>
Public Class frm審査OK
    Inherits frm個別受付

    Protected Overrides Sub DoSearch_SetControl()

        Select Case m進捗状況I
            Case ProgressCode.発送P, ProgressCode.再発送P
                ' 発送Pの場合、活性にする、日付を埋める・・
                txtAcceptDate.Visible = True
                lblAcceptDate.Visible = False
                ' An empty stored date is filled with the server date, written as a Japanese era
                ' date.
                If m受付日D = Nothing Then
                    ' サーバー日付表示
                    txtAcceptDate.Text = C日付.和暦変換(mServerNow, "gy年M月d日")
                End If
                btnAcceptDate.Enabled = True
                txtAcceptDate.Enabled = True
            Case Else
                ' 発送P以外なら、表示項目とライブラリの調整をする
                lblAcceptDate.Text = txtAcceptDate.Text
                lblAcceptDate.Visible = True
                txtAcceptDate.Visible = False
        End Select

        ' True for progress values 1 through 6, for 辞退P, or for 振込P while m振込み結果B is False.
        Dim enabledAccept As Boolean = (m進捗状況I >= 1 And m進捗状況I <= 6) OrElse
                                       m進捗状況I = ProgressCode.辞退P OrElse
                                       (m進捗状況I = ProgressCode.振込P And Not m振込み結果B)
        btnAccept.Enabled = enabledAccept And Not IsSearchOnly
        ' Key 7 is narrower. For example, progress 2 enables both the button and the key, but
        ' progress 5 enables the key only if it equals 審査P and m審査結果B is False.
        enabledAccept = enabledAccept AndAlso (m進捗状況I < 4 OrElse
                                               (m進捗状況I = ProgressCode.審査P And Not m審査結果B))
        objFunction(7).EnabledNormal = enabledAccept And Not IsSearchOnly

        If objFunction(6).UsableNormal Then
            Dim enabled交付 As Boolean = False
            ' Key 6 needs progress 5 to 7, a True 審査結果 and a 支給方法 code of '1', '2' or '3'.
            If (m進捗状況I >= 5 And m進捗状況I <= 7) Then
                If (m審査結果B) Then
                    Select Case m支給方法区分C
                        Case "2"c, "1"c, "3"c
                            enabled交付 = True
                    End Select
                End If
            End If
            objFunction(6).EnabledNormal = enabled交付 And Not IsSearchOnly
        End If
    End Sub

    Protected Overrides Sub InitializeControls()

        Me.Text += "　審査ＯＫ"
        btnAccept.Text = "審査" + vbLf + "ＯＫ"

        mSupplyWayNecessary = False

        ' The CASE turns 属性１ into 1 only for exactly '1', so any other value leaves the flag
        ' False.
        Const CommonSql2 As String = "SELECT (CASE [属性１] WHEN '1' THEN 1 ELSE 0 END)AS[区分指定必須V] FROM "
        Dim tableName As String = "v項目名_詳細設定"
        Dim rs As ADODB.Recordset = Nothing
        If gobjDB.RsSelect(CommonSql2 + TableAccept(tableName) + " WHERE [キー１]='101';", rs, 60) Then
            Try
                If Not rs.EOF Then
                    mSupplyWayNecessary = (GetDBInteger(rs.Fields("区分指定必須V").Value) = 1)
                End If
            Catch ex As Exception
                ShowErrorMessageDB("自治体情報の確認中にエラーが発生しました。", ex.Message)
            Finally
                ' Closes the recordset even when reading the field throws.
                rs.Close()
            End Try
        Else
            ' If the query fails, the DB error is shown and the flag stays False.
            ShowErrorMessageDB("自治体情報の確認中にエラーが発生しました。", gobjDB.エラー内容)
        End If
        rs = Nothing

        mSupplyWaySaved = mSupplyWayNecessary
        ' When required, key 6 is relabeled and disabled until DoSearch_SetControl evaluates it
        ' again.
        If mSupplyWayNecessary Then
            objFunction(6).Text = "交付" + vbLf + "通知書"
            objFunction(6).EnabledNormal = False
        End If
    End Sub

    Protected Overrides Sub ActionAccept(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim pName As DateTime = GetValueAcceptDate()
        Dim pAcceptResult As String
        Dim pUpdate As frm個別受付.UpdateAcceptData
        Dim objProgress As ProgressCode
        Dim pAcceptBank() As String

        ' で、受付=受付日が予め入力されて、かつ非表示
        If Not txtAcceptDate.Visible Then
            ' 進捗状況=受付を済みにしたため、受付日が設定されている
            If (m受付日D = Nothing) Then
                ' With the box hidden, a stored date is required. The warning title is the button
                ' text with its line break removed.
                ShowErrorMessageCommon(lblH_AcceptDate.Text +
                                        "が登録されていません。データを確認してください。" + vbCrLf +
                                        "問題がない場合は受付画面で登録をやりなおしてください。",
                                        btnAccept.Text.Replace(vbLf, String.Empty),
                                        MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            If pName = Nothing Then
                Exit Sub
            End If
        End If

        ' Uses 審査P as the default; None means the user cancelled.
        objProgress = GetValueProgress(ProgressCode.審査P)
        If objProgress = ProgressCode.None Then
            Exit Sub
        End If
        ' Bank data is checked against the requirement flag loaded at initialization.
        pAcceptBank = GetValueBankInfo(mSupplyWayNecessary, False)
        If pAcceptBank Is Nothing Then
            Exit Sub
        End If

        If Not AskSetProgress(objProgress, True) Then
            Exit Sub
        End If

        pAcceptResult = Nothing
        If (objProgress = ProgressCode.審査P) Then
            ' 審査結果S is "0" only when 審査P was chosen; otherwise it is Nothing.
            pAcceptResult = "0"
        End If

        pUpdate = New frm個別受付.UpdateAcceptData
        pUpdate.受付日D = pName
        pUpdate.審査結果S = pAcceptResult
        pUpdate.口座情報S = pAcceptBank

        ' DB更新処理
        UpdateDB(objProgress, pUpdate)

    End Sub

End Class
