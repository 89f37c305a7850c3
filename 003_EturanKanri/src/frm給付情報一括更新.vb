' A Windows Forms screen for updating benefit records in bulk. Each Enter in the barcode box runs
' DoSearch, which receives the text box, the grid and the update button. The update button shows a
' count and a confirmation, then sends parallel lists built from the grid rows to updateProvision.
' The grid rows and the backing list mListData are linked by the ID in column 7 and the code in
' column 10. The delete and clear buttons must keep both in step. A set of
' household-representative reset checkboxes adds two flags to the update.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win

Public Class frm給付情報一括更新

#Region "フォーム表示"

    ''' <summary>
    ''' フォームのイベント処理
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '人名表示フォントを設定する
        SetFontFamilyForPersonName()

        '人名用フォントの設定
        SetFontForPersonNameListSheet(eltList)

        'ソート機能設定
        AddHandler eltList.ColumnHeaders.HeaderClick, AddressOf eltList_ColumnHeaders_HeadersClick

        '行高さを設定
        一覧１行高さ = eltList.Rows(0).Height

        '一覧初期表示
        一覧クリア(eltList, 0, -1)

        ' システム名称表示
        Select Case gSystemMode
            ' Mode 0 and mode 1 add a system name in front of the designer title. Any other mode
            ' replaces the title with the application's product name.
            Case 0
                Me.Text = "臨時福祉給付金 " + Me.Text
            Case 1
                Me.Text = "子育て世帯臨時特例給付金 " + Me.Text
            Case Else
                Me.Text = System.Windows.Forms.Application.ProductName
        End Select

        'リストの初期化
        initializeList(True)
        '不必要な列を隠す
        eltList.Columns(9).Width = 1

        txtBarcode.Text = String.Empty
        '世帯代表者リセット関連初期化
        chkResetAllHouseholder.Checked = False
        ' The sub-checkboxes start unchecked and disabled, which matches the master reset checkbox
        ' being set to False above. The master is skipped so that it stays usable.
        Dim cntrl As Control
        For Each cntrl In pnlResetHouseholder.Controls
            If cntrl.Equals(chkResetAllHouseholder) Then
                '全世帯代表者リセット系コントロールはここで触らない
                Continue For
            End If
            If TypeOf cntrl Is CheckBox Then
                DirectCast(cntrl, CheckBox).Checked = False
                cntrl.Enabled = False
            End If
        Next
        pnlResetHouseholder.Enabled = True
    End Sub

#End Region

#Region "ボタンクリック処理"

    ''' <summary>
    ''' 対象者の削除ボタンがクリックされたとき
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' A row counts as empty when column 1 has no text, so the button does nothing there.
        If String.IsNullOrEmpty(eltList.Item(1, eltList.ActivePosition.Row).Text) Then Exit Sub

        Dim lngJUTAKU_ID As Long
        Dim intProvisionCode As Integer

        ' The backing entry is removed only when the row has an ID in column 7. It is found by the
        ' pair of that ID and the provision code in column 10.
        If String.IsNullOrEmpty(eltList.Item(7, eltList.ActivePosition.Row).Text) = False Then
            lngJUTAKU_ID = CLng(eltList.Item(7, eltList.ActivePosition.Row).Text)
            intProvisionCode = CInt(eltList.Item(10, eltList.ActivePosition.Row).Text)
            RemoveListDataInfo(lngJUTAKU_ID, intProvisionCode)
        End If

        '指定行の該当列を一括消去する
        eltList.CellRange = New GrapeCity.Win.ElTabelle.Range(1, eltList.ActivePosition.Row, 9, eltList.ActivePosition.Row)
        ' CellText and CellBackColor apply to the range set just above, which is columns 1 through
        ' 9 of the active row. The row is blanked in place, not removed, and updateDB later skips
        ' it because column 7 is empty.
        eltList.CellText = String.Empty
        eltList.CellBackColor = LumpListCellBackColor

    End Sub

    ''' <summary>
    ''' クリアボタンがクリックされたとき
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        '表示内容をクリアしていいか確認する
        If Not メッセージ表示_確認("一覧に表示されている内容はクリアされます。よろしいですか？", System.String.Empty) Then
            Exit Sub
        End If

        '行高さを設定
        一覧１行高さ = eltList.Rows.Item(0).Height

        '一覧クリア
        一覧クリア(eltList, 0, -1)

        ' This reinitializes the list data and disables both action buttons, as on load.
        initializeList(True)
        '不必要な列を隠す
        eltList.Columns(9).Width = 1

        txtBarcode.Text = String.Empty
        txtBarcode.Focus()
    End Sub

    ''' <summary>
    ''' 終了ボタンがクリックされたとき
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 更新ボタンがクリックされたとき
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim intKeyj As Integer
        Dim intKeyn As Integer

        Dim strMessage As String

        '更新確認
        '　表示可能文字数は１行２０文字程度でお願いします。
        '   strMessageの最後を下のような形で終わること。
        '       __________更新件数： 〇件
        'Step1:更新対象から進捗状況判定
        Dim blnPaidExists As Boolean = False

        ' The scan stops at the first entry whose progress state IsUnlockPaySum rejects. One such
        ' entry is enough to switch to the longer warning message.
        For i As Integer = 0 To mListData.Count - 1
            '進捗状況が支払い済み以降なら
            If gobjDBRelate.IsUnlockPaySum(DirectCast(mListData(i), DataInfo).進捗状況I) = False Then
                blnPaidExists = True
                Exit For
            End If
        Next

        '変更件数を初期化します
        intKeyj = Integer.MinValue
        ' Both counters start at Integer.MinValue before 更新件数カウント runs. Only intKeyj is shown as
        ' the update count.
        intKeyn = Integer.MinValue

        更新件数カウント(eltList, intKeyj, intKeyn)

        If blnPaidExists Then
            strMessage = "振込み済みの給付情報では、代表者の確認・設定だけが行われます。" + vbNewLine + _
            "給付情報の更新を行います。よろしいですか？"
        Else
            strMessage = "給付情報の更新を行います。よろしいですか？"
        End If

        ' StrConv with Wide turns the count into full-width digits, so 12 is shown as "１２".
        strMessage = strMessage & vbNewLine & vbNewLine & _
            "     更新件数： " & StrConv(intKeyj.ToString(), VbStrConv.Wide) & "件"

        ' Button2 (No) is the default button, so pressing Enter does not confirm. Any answer other
        ' than Yes aborts with nothing written.
        If MessageBox.Show(strMessage, LOG_FILE_NAME_PROVISION, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        '更新
        If updateDB() Then
            ' The modified flag is set only when updateDB reports success.
            mblnデータ修正 = True

            ShowInformationMessage("給付情報を更新しました。", Me.Text)
        Else
            ShowErrorMessageCommon("給付情報の更新に失敗しました。", Me.Text, MessageBoxIcon.Exclamation)
        End If

    End Sub
#End Region

#Region "テキストボックスでキーが押された処理"

    Private Sub txtBarcode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress
        Dim KeyChar As Char = eventArgs.KeyChar
        Select Case KeyChar
            ' Only Enter starts a search; other keys are left to the text box.
            Case ControlChars.Cr 'Enter時
                '検索

                DoSearch(Me.txtBarcode, Me.eltList, Me.btnUpdate)

        End Select
    End Sub
#End Region

#Region "一覧クリック処理"

    ''' <summary>
    ''' This keeps the delete button in line with the same empty-row test btnDelete_Click uses.
    ''' </summary>
    Private Sub eltList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles eltList.Click
        '削除ボタンはデータにカーソルが合っているときだけ使用できる
        If String.IsNullOrEmpty(eltList.Item(1, eltList.ActivePosition.Row).Text) Then
            btnDelete.Enabled = False
        Else
            btnDelete.Enabled = True
        End If
    End Sub

#End Region

    Private Sub eltList_ColumnHeaders_HeadersClick(sender As Object, e As ElTabelle.ClickEventArgs)

        ' ヘッダクリック（ソート処理）
        Dim sort1 As ElTabelle.SortItem
        ' Clicking the same column twice in a row alternates the order. For example, clicking
        ' column 3 gives descending with mintソート済列 = 3. Clicking it again gives ascending and
        ' resets the value to -1. A third click gives descending again.
        If e.Column = mintソート済列 Then
            mintソート済列 = -1
            sort1 = New ElTabelle.SortItem(e.Column, False, ElTabelle.SortOrder.Ascending)
        Else
            mintソート済列 = e.Column
            sort1 = New ElTabelle.SortItem(e.Column, False, ElTabelle.SortOrder.Descending)
        End If

        Dim sort2 As ElTabelle.SortItem
        ' Ties in the clicked column are broken by column 4, then column 1, both descending.
        sort2 = New ElTabelle.SortItem(4, False, ElTabelle.SortOrder.Descending)

        Dim sort3 As ElTabelle.SortItem
        sort3 = New ElTabelle.SortItem(1, False, ElTabelle.SortOrder.Descending)

        Dim sortItem(2) As ElTabelle.SortItem
        sortItem(0) = sort1
        sortItem(1) = sort2
        sortItem(2) = sort3

        eltList.Sort(sortItem)

    End Sub

#Region "リストの初期化"

    ''' <summary>
    ''' Both buttons stay disabled until a search or a row click enables them again.
    ''' </summary>
    Private Sub initializeList(Optional ByVal bolAllClear As Boolean = True)

        Call InitializeListData(eltList, bolAllClear)

        btnUpdate.Enabled = False
        btnDelete.Enabled = False

    End Sub
#End Region

    ''' <summary>
    ''' 給付情報を更新する
    ''' </summary>
    ''' <returns>更新を行った場合はtrue</returns>
    ''' <remarks>更新のみを行うメソッド</remarks>
    Private Function updateDB() As Boolean
        ' The four lists are parallel, with one index per non-empty grid row, and updateProvision
        ' receives them together.
        Dim arrlstProvisionCode As ArrayList
        Dim arrlstJutakuId As ArrayList
        Dim arrlstProvisionId As ArrayList
        Dim arrlstCurrentState As ArrayList
        arrlstProvisionCode = New ArrayList()
        arrlstJutakuId = New ArrayList()
        arrlstProvisionId = New ArrayList()
        arrlstCurrentState = New ArrayList()
        '更新対象のデータリストをそろえる
        For i As Integer = 0 To eltList.MaxRows - 1
            '行が空白か判定
            If String.IsNullOrEmpty(eltList.Item(7, i).Text) = False Then
                Dim processDataInfo As DataInfo
                Dim JUTAKU_ID As Int64
                Dim intProvisionCode As Integer

                intProvisionCode = CInt(eltList.Item(10, i).Text)
                JUTAKU_ID = CLng(eltList.Item(7, i).Text)
                ' The progress state comes from the backing entry for this ID and code, not from a
                ' grid cell.
                processDataInfo = GetListDataInfo(JUTAKU_ID, intProvisionCode)
                arrlstProvisionCode.Add(intProvisionCode)
                arrlstJutakuId.Add(JUTAKU_ID)
                arrlstProvisionId.Add(CLng(eltList.Item(1, i).Text))
                arrlstCurrentState.Add(processDataInfo.進捗状況I)

            End If
        Next

        Dim chkRes As Boolean = chkResetAllHouseholder.Checked
        ' The only-target flag is passed as False whenever the master reset is unchecked, whatever
        ' its own checkbox shows.
        Dim chkONLY_TARGET As Boolean = False
        If chkRes Then
            chkONLY_TARGET = chkHouseholderOnlyTarget.Checked
        End If
        '更新開始
        Me.Enabled = False
        ' The whole form is disabled with a wait cursor while updateProvision runs. The state is
        ' restored afterwards whatever the result.
        Me.UseWaitCursor = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        'DBの更新処理
        updateDB = Me.updateProvision(arrlstProvisionCode, arrlstJutakuId, arrlstProvisionId, arrlstCurrentState _
                               , chkRes, chkONLY_TARGET)

        Me.UseWaitCursor = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = True

    End Function

    ''' <summary>
    ''' The master checkbox enables or disables every other checkbox in the panel.
    ''' chkHouseholderOnlyTarget is also checked or unchecked to match, but only when its enabled
    ''' state actually changes. So turning the master on also checks it, and turning the master off
    ''' clears it.
    ''' </summary>
    Private Sub chkResetAllHouseholder_CheckedChanged(sender As Object, e As EventArgs) Handles chkResetAllHouseholder.CheckedChanged
        Dim chkStatus As Boolean = chkResetAllHouseholder.Checked
        For Each cntrl As Control In pnlResetHouseholder.Controls
            If cntrl.Equals(chkResetAllHouseholder) Then
                Continue For
            End If
            If TypeOf cntrl Is CheckBox Then
                If cntrl.Enabled <> chkStatus AndAlso cntrl Is chkHouseholderOnlyTarget Then
                    chkHouseholderOnlyTarget.Checked = chkStatus
                End If
                cntrl.Enabled = chkStatus
            End If
        Next
    End Sub

    ''' <summary>
    ''' （サブクラスが必要な場合で、サブクラス自身で追加の画像リストを設定したときは、このメソッドをオーバーライドする）
    ''' </summary>
    Protected Overrides Sub SetModeImage()

        ' Mode 0 uses one button background. Every other mode, including values the title logic
        ' sends to the product-name case, uses the other background.
        Select Case gSystemMode
            Case 0
                Me.btnUpdate.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
                Me.btnDelete.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
                Me.btnClear.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
                Me.btnClose.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景

            Case Else
                Me.btnUpdate.BackgroundImage = My.Resources.Resources.子育て画面戻るボタン背景
                Me.btnDelete.BackgroundImage = My.Resources.Resources.子育て画面戻るボタン背景
                Me.btnClear.BackgroundImage = My.Resources.Resources.子育て画面戻るボタン背景
                Me.btnClose.BackgroundImage = My.Resources.Resources.子育て画面戻るボタン背景
        End Select

    End Sub

End Class
