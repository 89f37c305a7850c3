''' <summary>
''' A form that starts a bulk recalculation of benefit records. The run can be limited to chosen
''' progress states and can also re-set household representatives. Load clears the progress labels
''' and leaves every option checkbox unticked and disabled. Each master checkbox then enables the
''' dependent checkboxes in its own panel. The update button builds an optional progress filter,
''' asks the user to confirm and locks the form while the inherited updateProvision runs. It then
''' unlocks the form and reports the returned result. Progress arrives through the overridden hook,
''' which writes the counts and state text to labels, and gSystemMode chooses the images.
''' </summary>
Public Class frm給付情報全更新

#Region "定数"

    ''' <summary>
    ''' 進捗カウントの表示形式
    ''' </summary>
    Private Const PROGRESS_COUNT_FORMAT As String = "#,0"

#End Region

#Region "protected/overridableメソッド"

    ''' <summary>
    ''' 抽象メソッドOnUpdateProvisionActionProgress。給付情報画面更新ステータスを画面に反映させます。
    ''' </summary>
    ''' <param name="intUpdatedCount">計算処理済み件数</param>
    ''' <param name="intTargetCount">計算処理対象件数</param>
    ''' <param name="strStateMessage">現在の状態を説明する文字列</param>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Sub OnUpdateProvisionActionProgress(ByRef intUpdatedCount As Long, ByRef intTargetCount As Long, ByRef strStateMessage As String)
        ' Counts are shown with thousands separators, so 12345 is displayed as "12,345". The ByRef
        ' arguments are only read here.
        lblCount.Text = intUpdatedCount.ToString(PROGRESS_COUNT_FORMAT)
        lblTarget.Text = intTargetCount.ToString(PROGRESS_COUNT_FORMAT)
        lblProgress.Text = strStateMessage
    End Sub

    ''' <summary>
    ''' システム別イメージ設定
    ''' </summary>
    Protected Overrides Sub SetModeImage()

        ' Only mode 0 gets the first image set; every other value, not just 1, takes the Else
        ' branch.
        If gSystemMode = 0 Then
            '特子のとき
            Me.btnUpdate.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.btnClose.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            '子育てのとき
            Me.btnUpdate.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.btnClose.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If

        '画面上の画像設定
        Me.pnlLogo0.Visible = (gSystemMode = 0)
        ' Each logo panel matches one exact value, so a mode other than 0 or 1 hides both logos
        ' while the buttons still get the Else images.
        Me.pnlLogo1.Visible = (gSystemMode = 1)
    End Sub

#End Region

#Region "コントロールイベント"

    ''' <summary>
    ''' 閉じるボタン。画面を閉じます。
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' ボタン押下でDB情報を更新
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        '検索条件
        Dim listProgress As ArrayList = Nothing

        ' With filtering off, listProgress stays Nothing, and that is what reaches updateProvision
        ' to mean no progress filter.
        If Me.chkUseCondition.Checked Then
            listProgress = New ArrayList()

            '検索条件設定
            If Me.chkProgress受付P.Checked Then
                listProgress.Add(myProgressInputEnum.受付済P)
            End If

            If Me.chkProgress審査P.Checked Then
                listProgress.Add(myProgressInputEnum.審査OK_NGP)
            End If

            If Me.chkProgress口座登録P.Checked Then
                listProgress.Add(myProgressInputEnum.口座情報入力済P)
            End If

            If Me.chkProgress未申請P.Checked Then
                listProgress.Add(myProgressInputEnum.未申請P)
            End If

            ' If filtering is on but no state is ticked, the run is rejected before any
            ' confirmation, so an empty list is never passed on.
            If listProgress.Count = 0 Then
                '検索条件がないとき

                listProgress = Nothing
                ShowErrorMessageCommon("条件を指定してください。", Me.Text)

                '処理終了
                Return
            End If
        End If

        Dim isUpdateHouseholder As Boolean = Me.chkResetAllHouseholder.Checked
        ' The only-target option counts only when representative resetting is on; otherwise it
        ' stays False whatever the checkbox shows.
        Dim isOnlyTargForHouseholder As Boolean = False

        If isUpdateHouseholder Then
            isOnlyTargForHouseholder = Me.chkHouseholderOnlyTarget.Checked
        End If

        ' A filtered run gets a plain prompt. An unfiltered run gets a warning about already-paid
        ' records, worded by whether representatives are being reset.
        If Me.chkUseCondition.Checked Then
            ' The default button is No (Button2), so pressing Enter cancels the run.
            If MessageBox.Show("給付情報更新処理を開始します。よろしいですか？", Me.Text,
                   MessageBoxButtons.YesNo,
                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                Return
            End If
        Else
            Dim message As String = Nothing
            If isUpdateHouseholder Then
                '代表者を設定しなおす場合
                message = "振込み済みの給付情報では、代表者の確認・設定だけが行われます。" & vbCrLf & "給付情報更新処理を開始します。よろしいですか？"
            Else
                message = "振込み済みの給付情報では、給付額の更新は行われません。" & vbCrLf & "給付情報更新処理を開始します。よろしいですか？"
            End If
            If MessageBox.Show(message, Me.Text,
                               MessageBoxButtons.YesNo,
                               MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                Return
            End If
        End If

        'ボタン無効
        Me.btnUpdate.Enabled = False
        ' The buttons and settings panel are disabled before the call, so the run cannot be
        ' restarted and its options cannot be changed while it is in progress.
        Me.btnClose.Enabled = False
        pnlSetting.Enabled = False

        'マウス操作無効
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor

        '進捗表示エリア初期化
        Me.lblCount.Text = String.Empty
        Me.lblProgress.Text = String.Empty

        '更新処理実行
        Dim blnResult As Boolean = Me.updateProvision(listProgress, isUpdateHouseholder, isOnlyTargForHouseholder)

        ' The filter list is used only for this one call, so it is emptied and released
        ' afterwards.
        If listProgress IsNot Nothing Then
            listProgress.Clear()
            listProgress = Nothing
        End If

        Me.UseWaitCursor = False
        Me.Cursor = Cursors.Default

        ' The settings panel and buttons are restored whether the update succeeded or failed.
        pnlSetting.Enabled = True

        'ボタン有効
        Me.btnUpdate.Enabled = True
        Me.btnClose.Enabled = True

        '処理後メッセージ
        If blnResult Then
            ShowInformationMessage("給付情報を更新しました。", Me.Text)
        Else
            ShowErrorMessageCommon("給付情報の更新に失敗しました。", Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' 代表者を設定する条件を指定可能にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkResetAllHouseholder_CheckedChanged(sender As Object, e As EventArgs) Handles chkResetAllHouseholder.CheckedChanged

        Dim isOn As Boolean = Me.chkResetAllHouseholder.Checked

        ' Only CheckBoxes other than the master checkbox are touched.
        For Each c As Control In pnlResetHouseholder.Controls
            If (Not c.Equals(chkResetAllHouseholder)) AndAlso (TypeOf (c) Is CheckBox) Then
                ' chkHouseholderOnlyTarget follows the master only when its enabled state actually
                ' flips. Turning the master on therefore pre-ticks it, and turning the master off
                ' unticks it. Any other dependent checkbox keeps its checked value.
                If c.Enabled <> isOn Then
                    If c Is chkHouseholderOnlyTarget Then
                        chkHouseholderOnlyTarget.Checked = isOn
                    End If
                End If
                c.Enabled = isOn
            End If
        Next

    End Sub

    ''' <summary>
    ''' 進捗を計算する条件を指定可能かする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkUseCondition_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseCondition.CheckedChanged

        Dim isOn As Boolean = Me.chkUseCondition.Checked

        For Each c As Control In Me.pnlCondition.Controls
            ' Only enabled states change here, so ticks set earlier come back when filtering is
            ' switched on again.
            If (Not c.Equals(chkUseCondition)) AndAlso (TypeOf (c) Is CheckBox) Then
                c.Enabled = isOn
            End If
        Next

    End Sub

    ''' <summary>
    ''' ロード時に給付情報の再計算条件を初期表示する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.lblCount.Text = String.Empty
        Me.lblTarget.Text = String.Empty
        Me.lblProgress.Text = String.Empty

        ' This is set explicitly, and the loop below then forces every dependent checkbox unticked
        ' and disabled. The starting state therefore does not depend on whether CheckedChanged
        ' fires.
        Me.chkUseCondition.Checked = False

        '再計算条件初期化
        For Each c As Control In pnlCondition.Controls
            If (Not c.Equals(chkUseCondition)) AndAlso (TypeOf (c) Is CheckBox) Then
                CType(c, CheckBox).Checked = False
                c.Enabled = False
            End If
        Next

        '再計算条件表示エリア初期化
        pnlCondition.Enabled = True

        ' The representative options are reset the same way: master off, and every dependent
        ' checkbox unticked and disabled.
        Me.chkResetAllHouseholder.Checked = False

        '代表者設定条件 初期化
        For Each c As Control In pnlResetHouseholder.Controls
            If (Not c.Equals(chkResetAllHouseholder)) AndAlso (TypeOf (c) Is CheckBox) Then
                CType(c, CheckBox).Checked = False
                c.Enabled = False
            End If
        Next

        pnlResetHouseholder.Enabled = True

        'ボタン有効
        Me.btnUpdate.Enabled = True
        Me.btnClose.Enabled = True

    End Sub

#End Region

End Class
