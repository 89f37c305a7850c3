' Lets an operator gather households into a grid, by typing barcodes or reading a barcode CSV
' file, pick one deficiency reason, and mark every listed household as examination-NG in one
' batch. Load fills the reason combo from a lookup view and sets default dates. cmd登録_Click checks
' the reason and dates, asks for confirmation with counts, then 給付情報更新 walks the grid and calls
' UpdateDB once per filled row. Each UpdateDB call opens and commits its own transaction, so rows
' updated before a failing row stay committed. In the grid, column 7 holds the household code,
' column 10 the kind, and a non-empty column 1 marks an occupied row.
Imports ADODB
Imports System.Text

Public Class frm審査NG一括更新
    Inherits frm受付一括系ベース

    Private Sub cmd戻る_Click(sender As System.Object, e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Row 0's height is stored in the shared 一覧１行高さ before the list is initialized; cmd全件クリア_Click
    ''' repeats this capture before it clears the grid.
    ''' </summary>
    Private Sub frm審査NG一括更新_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'フォント設定
        Call SetFontFamilyForPersonName()
        Call SetFontForPersonNameListSheet(elt一覧)

        AddHandler elt一覧.ColumnHeaders.HeaderClick, AddressOf elt名簿_ColumnHeaders_HeadersClick

        '表示形式を覚えておく
        一覧１行高さ = elt一覧.Rows(0).Height

        ' Modes 0 and 1 prefix the designer title with the benefit name; any other mode replaces
        ' the title with the product name.
        Select Case gSystemMode
            Case 0 : Me.Text = "臨時福祉給付金" & " " & Me.Text
            Case 1 : Me.Text = "子育て世帯臨時特例給付金" & " " & Me.Text
            Case Else : Me.Text = Application.ProductName
        End Select

        Call 一覧初期状態設定()

        ' Column 9 is narrowed to width 1, and cmd全件クリア_Click does the same after a clear.
        elt一覧.Columns(9).Width = 1
        txtBarcode.Text = String.Empty
        txtAcceptDate.Text = C日付.和暦変換(DateTime.Now, "gy年M月d日")

        ' When examine-date input is off, the text is emptied and the box hidden, so
        ' GetValueExamineDate returns MaxValue and UpdateDB stamps server time instead.
        Dim blnInputExamine As Boolean = Me.IsUseInputExamineDate
        lblH_ExamineDate.Visible = blnInputExamine
        txtExamineDate.Visible = blnInputExamine
        btnExamineDate.Visible = blnInputExamine
        If blnInputExamine Then
            txtExamineDate.Text = txtAcceptDate.Text
        Else
            txtExamineDate.Text = String.Empty
        End If
        cmdバーコードファイル読込.Visible = IsUseReadBarcodeFile
        SetReasonControl()
    End Sub

    ''' <summary>
    ''' Register and delete start disabled; DoSearch and the CSV reader enable register once rows
    ''' exist.
    ''' </summary>
    Private Sub 一覧初期状態設定()
        Call InitializeListData(elt一覧, True)
        cmd登録.Enabled = False
        cmd削除.Enabled = False
    End Sub

    Private Sub cmd登録_Click(sender As System.Object, e As System.EventArgs) Handles cmd登録.Click
        Dim lngIjouCnt As Integer
        Dim lngCount As Integer
        Dim strMsg As String
        ' ChrW(0) is the code of the blank first combo entry added by SetReasonControl, so both
        ' "nothing selected" (index -1) and "blank selected" fall into the warning below.
        Dim chrNG As Char = ChrW(0)
        If cmbReason.SelectedIndex >= 0 And cmbReason.SelectedIndex < cmbReason.Items.Count Then
            chrNG = CType(cmbReason.SelectedItem, ComboItemChar).Code
        End If
        If chrNG = ChrW(0) Then
            Call メッセージ表示_警告(Me.lblH_Reason.Text & "を選択してください。", "")
            cmbReason.Select()
            Exit Sub
        End If

        ' MinValue means validation failed and a warning has already been shown. A hidden examine
        ' date comes back as MaxValue and passes.
        Dim datAccept As DateTime = GetValueAcceptDate()
        If datAccept = DateTime.MinValue Then Exit Sub
        Dim datExamine As DateTime = GetValueExamineDate()
        If datExamine = DateTime.MinValue Then Exit Sub

        ' Fills the total row count and the count of rows whose state will be sent back to 審査NG;
        ' both are used only for the confirmation text.
        Call 更新件数カウント(elt一覧, lngCount, lngIjouCnt)

        ' With no send-back rows the question closes the first line; otherwise it moves to the end
        ' after the warning. For example 3 rows with 1 send-back shows "登録件数： ３件" and then
        ' "１件含まれています。" before the final question.
        strMsg = "審査NG一括登録を行います。"
        If lngIjouCnt <= 0 Then
            strMsg = strMsg & "よろしいですか？"
        End If
        strMsg = strMsg & ControlChars.NewLine & ControlChars.NewLine & _
                          "    不備理由： " & CType(cmbReason.SelectedItem, ComboItemChar).Display
        strMsg = strMsg & ControlChars.NewLine & _
                          "     登録件数： " & StrConv(lngCount.ToString, VbStrConv.Wide) & "件"
        If lngIjouCnt > 0 Then
            strMsg = strMsg & ControlChars.NewLine & ControlChars.NewLine & _
                              "状態が「審査NG」に差し戻されるものが" & StrConv(lngIjouCnt.ToString, VbStrConv.Wide) & "件含まれています。"
            strMsg = strMsg & ControlChars.NewLine & cmd登録.Text.Trim & "を実行しますか？"
        End If

        If メッセージ表示_確認(strMsg, "") = False Then Exit Sub

        ' strMsg is passed ByRef and replaced with the completion text only on success.
        If 給付情報更新(strMsg, datAccept, datExamine, chrNG) = True Then
            Call メッセージ表示_情報(strMsg, "")
        Else
            Call メッセージ表示_警告("審査NG一括更新中にエラーが発生しました。", "")
        End If

    End Sub

    ''' <summary>
    ''' Disables the whole form during the loop so the grid cannot change mid-batch. Every row up to
    ''' MaxRows is visited, and the loop stops at the first UpdateDB failure. mblnデータ修正 is cleared
    ''' only when all rows succeed.
    ''' </summary>
    Private Function 給付情報更新(ByRef strメッセージ As String, ByVal datAccept As DateTime, _
                                  ByVal datExamine As DateTime, ByVal chrNG As Char) As Boolean
        Dim bln処理結果 As Boolean = True
        Dim intIdx As Integer
        Dim tmpSender台帳 As New C選挙人台帳管理.st選挙人台帳

        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        For intIdx = 0 To elt一覧.MaxRows - 1
            ' Rows with an empty household code, such as rows blanked by cmd削除_Click, are skipped
            ' and leave the previous result unchanged.
            If elt一覧(7, intIdx).Text <> String.Empty Then
                bln処理結果 = UpdateDB(datAccept, datExamine, chrNG, CType(elt一覧(7, intIdx).Text, Long), CType(elt一覧(10, intIdx).Text, Integer))
            End If
            If bln処理結果 = False Then
                Exit For
            End If
        Next

        Me.Enabled = True
        Me.Cursor = Cursors.Default

        If bln処理結果 = True Then
            mblnデータ修正 = False
            strメッセージ = "審査NG一括更新しました。"
        End If

        Return bln処理結果
    End Function

    ''' <summary>
    ''' The first click on a column sorts it descending and remembers it. Clicking the same column
    ''' again sorts ascending and forgets it, so a third click is descending again. Columns 4 and
    ''' then 1, both descending, break ties.
    ''' </summary>
    Private Sub elt名簿_ColumnHeaders_HeadersClick(sender As System.Object, e As GrapeCity.Win.ElTabelle.ClickEventArgs)
        'ソートアイテムと結果を格納する配列を作成する
        Dim availableItem(2) As GrapeCity.Win.ElTabelle.SortItem

        Dim sortItem0 As GrapeCity.Win.ElTabelle.SortItem
        If e.Column = mintソート済列 Then
            mintソート済列 = -1
            sortItem0 = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.Ascending)
        Else
            mintソート済列 = e.Column
            sortItem0 = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.Descending)
        End If

        Dim sortItem1 As GrapeCity.Win.ElTabelle.SortItem = _
                        New GrapeCity.Win.ElTabelle.SortItem(4, False, GrapeCity.Win.ElTabelle.SortOrder.Descending)

        Dim sortItem2 As GrapeCity.Win.ElTabelle.SortItem = _
                        New GrapeCity.Win.ElTabelle.SortItem(1, False, GrapeCity.Win.ElTabelle.SortOrder.Descending)

        '配列に格納する
        availableItem(0) = sortItem0
        availableItem(1) = sortItem1
        availableItem(2) = sortItem2
        '並べ替えを実行する
        Me.elt一覧.Sort(availableItem)

    End Sub

    ''' <summary>
    ''' Delete is enabled only while the active row has content in column 1.
    ''' </summary>
    Private Sub elt一覧_Click(sender As System.Object, e As System.EventArgs) Handles elt一覧.Click
        With elt一覧
            If elt一覧(1, .ActivePosition.Row).Text <> String.Empty Then
                cmd削除.Enabled = True
            Else
                cmd削除.Enabled = False
            End If
        End With
    End Sub

    Private Sub cmd全件クリア_Click(sender As System.Object, e As System.EventArgs) Handles cmd全件クリア.Click
        Dim strMsg As String = String.Empty
        strMsg = "一覧に表示されている内容はクリアされます。よろしいですか？"

        If メッセージ表示_確認(strMsg, "") = False Then Exit Sub

        '表示形式
        一覧１行高さ = elt一覧.Rows(0).Height

        Call 一覧クリア(elt一覧, 0, -1)
        Call 一覧初期状態設定()

        elt一覧.Columns(9).Width = 1
        txtBarcode.Text = String.Empty
        cmbReason.SelectedIndex = -1

        cmbReason.Focus()
    End Sub

    ''' <summary>
    ''' Removes the household/kind entry from the shared data list, then blanks columns 1 to 9 of
    ''' the row and restores its background. The row itself stays in the grid, and its empty column
    ''' 7 makes 給付情報更新 skip it.
    ''' </summary>
    Private Sub cmd削除_Click(sender As System.Object, e As System.EventArgs) Handles cmd削除.Click
        If elt一覧(1, elt一覧.ActivePosition.Row).Text <> String.Empty Then
            ' A row with content in column 1 but no household code is only cleared on screen.
            If Not String.IsNullOrEmpty(elt一覧(7, elt一覧.ActivePosition.Row).Text) Then
                RemoveListDataInfo(CType(elt一覧(7, elt一覧.ActivePosition.Row).Text, Long), _
                                   CType(elt一覧(10, elt一覧.ActivePosition.Row).Text, Integer))
            End If
            elt一覧.CellRange = New GrapeCity.Win.ElTabelle.Range(1, elt一覧.ActivePosition.Row, 9, elt一覧.ActivePosition.Row)
            elt一覧.CellText = String.Empty
            elt一覧.CellBackColor = LumpListCellBackColor
        End If
    End Sub

    ''' <summary>
    ''' Reads a Shift_JIS barcode CSV into the grid starting at row 0. Register is enabled when
    ''' mRecCnt is zero or more.
    ''' </summary>
    Private Sub cmdバーコードファイル読込_Click(sender As Object, e As EventArgs) Handles cmdバーコードファイル読込.Click
        Call ReadBarcodeFileCsv(String.Empty, System.Text.Encoding.GetEncoding("shift_jis"), _
                                elt一覧, 0)

        If cmd登録.Enabled = False Then
            If mRecCnt >= 0 Then
                cmd登録.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the reason list with the blank ChrW(0) entry first, then one entry per lookup row
    ''' ordered by キー１, showing 翻訳１ and keyed by the character from キー１. On a query or read error it
    ''' shows a message and still binds whatever was collected, and it returns False.
    ''' </summary>
    Protected Function SetReasonControl() As Boolean
        Dim temp三文字 As String = Nothing
        Dim RetStr As String = String.Empty
        Dim bln戻り As Boolean
        Dim objRec As Recordset

        Me.lblH_Reason.Text = "不備理由"
        temp三文字 = "不備理由"
        cmbReason.Items.Clear()
        Dim lst As New ArrayList
        lst.Add(New ComboItemChar(String.Empty, ChrW(0)))

        Const TABLE_ITEM As String = "v項目名_不備理由"

        ' The logical view name is mapped to a real table name by TableAccept before it is
        ' queried.
        Dim strSelect As String = "SELECT * FROM " & gobjDBRelate.TableAccept(TABLE_ITEM) & " ORDER BY [キー１] ASC;"
        objRec = Nothing
        bln戻り = gobjDB.RsSelect(strSelect, objRec, 60)

        RetStr = String.Empty
        If bln戻り Then
            Try
                Do Until objRec.EOF() = True
                    lst.Add(New ComboItemChar( _
                        GetDBString(objRec.Fields("翻訳１").Value), _
                        GetDBChar(objRec.Fields("キー１").Value) _
                        ))
                    objRec.MoveNext()
                Loop

            Catch ex As Exception
                RetStr = Me.lblH_Reason.Text & "の候補取得中にエラーが発生しました。"
                RetStr = メッセージ編集(RetStr, ex.Message)
                Call メッセージ表示_エラー(RetStr, "")
                bln戻り = False
            Finally
                ' Closes the recordset whether the loop finished or threw.
                objRec.Close()
            End Try
        Else
            RetStr = Me.lblH_Reason.Text & "の候補取得中にエラーが発生しました。"
            RetStr = メッセージ編集(RetStr, gobjDB.エラー内容)
            Call メッセージ表示_エラー(RetStr, "")
        End If
        objRec = Nothing

        ' The list is bound only after loading, so the combo receives the full item set at once.
        ' Display and Code are the ComboItemChar members shown and returned.
        cmbReason.DataSource = lst
        cmbReason.DisplayMember = "Display"
        cmbReason.ValueMember = "Code"

        Return bln戻り

    End Function

    ''' <summary>
    ''' Index 0 is the blank sentinel, so focus jumps to the barcode box only after a real reason is
    ''' picked.
    ''' </summary>
    Private Sub cmbReason_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbReason.SelectedIndexChanged
        If cmbReason.SelectedIndex > 0 Then
            txtBarcode.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter runs DoSearch, which adds the scanned household to the grid and can enable cmd登録.
    ''' </summary>
    Private Sub txtBarcode_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress
        If e.KeyChar = vbCr Then
            Call DoSearch(txtBarcode, elt一覧, Me.cmd登録)
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both calendar buttons and picks the target textbox from the sender.
    ''' </summary>
    Private Sub btnCalendar_Click(sender As System.Object, e As System.EventArgs) Handles btnAcceptDate.Click, btnExamineDate.Click
        Dim txtDate As TextBoxDate = Nothing

        If sender.Equals(btnAcceptDate) Then
            txtDate = Me.txtAcceptDate
        ElseIf sender.Equals(btnExamineDate) Then
            txtDate = Me.txtExamineDate
        Else
            Exit Sub 'どちらのカレンダ−ボタンでもない時は終了
        End If
        Dim strData As String = txtDate.Text.Trim()
        Dim datData As DateTime = DateTime.Now

        Dim frmPop As New frmカレンダー()

        ' The calendar opens on the date already typed when it parses; otherwise it keeps its own
        ' default.
        If C日付.TryParse(strData, datData) = True Then
            frmPop.選択日付 = datData
        End If
        If frmPop.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtDate.Text = C日付.和暦変換(frmPop.選択日付, "gy年M月d日")
        End If
        frmPop.Dispose()
        frmPop = Nothing

    End Sub

    ''' <summary>
    ''' Returns MinValue for a hidden box, an empty entry, an unparsable entry or a date before
    ''' DATE_DATUM. Each case except the hidden box warns and refocuses the box.
    ''' </summary>
    Private Function GetValueAcceptDate() As DateTime
        'テキストボックスの入力値チェック
        '入力値を返す
        If Me.txtAcceptDate.Visible = False Then Return DateTime.MinValue
        Dim strVal As String = Me.txtAcceptDate.Text.Trim()
        Dim datData As DateTime

        If strVal.Length < 1 Then
            Call メッセージ表示_警告(Me.lblH_AcceptDate.Text & "を入力してください。", "")
            Me.txtAcceptDate.Select()
            Return DateTime.MinValue
        End If

        datData = DateTime.MinValue
        If C日付.TryParse(strVal, datData) = False Then
            Call メッセージ表示_警告("日付として使用できない形式の" & Me.lblH_AcceptDate.Text & "が入力されています。", "")
            Me.txtAcceptDate.Select()
            Return DateTime.MinValue
        End If
        If datData < DATE_DATUM Then
            Call メッセージ表示_警告(C日付.和暦変換(DATE_DATUM, "gy年M月d日") & "より前の" & Me.lblH_AcceptDate.Text & "は登録できません。", "")
            Me.txtAcceptDate.Select()
            Return DateTime.MinValue
        End If

        Return datData
    End Function

    ''' <summary>
    ''' Same checks as the acceptance date, except that a hidden box returns MaxValue, which callers
    ''' treat as "not entered" rather than as an error.
    ''' </summary>
    Private Function GetValueExamineDate() As DateTime
        'テキストボックスの入力値チェック
        '入力値を返す
        If Me.txtExamineDate.Visible = False Then Return DateTime.MaxValue
        Dim strVal As String = Me.txtExamineDate.Text.Trim()
        Dim datData As DateTime

        If strVal.Length < 1 Then
            Call メッセージ表示_警告(Me.lblH_ExamineDate.Text & "を入力してください。", "")
            Me.txtExamineDate.Select()
            Return DateTime.MinValue
        End If

        datData = DateTime.MinValue
        If C日付.TryParse(strVal, datData) = False Then
            Call メッセージ表示_警告("日付として使用できない形式の" & Me.lblH_ExamineDate.Text & "が入力されています。", "")
            Me.txtExamineDate.Select()
            Return DateTime.MinValue
        End If
        If datData < DATE_DATUM Then
            Call メッセージ表示_警告(C日付.和暦変換(DATE_DATUM, "gy年M月d日") & "より前の" & Me.lblH_ExamineDate.Text & "は登録できません。", "")
            Me.txtExamineDate.Select()
            Return DateTime.MinValue
        End If

        Return datData
    End Function

    ''' <summary>
    ''' Builds one UPDATE for the household/kind row and runs it, together with a history insert,
    ''' inside one transaction. Any failure after the begin is rolled back. IsUpdateAccept on the
    ''' current progress decides whether the acceptance date, place and terminal are overwritten.
    ''' </summary>
    Private Function UpdateDB(ByRef datAccept As DateTime, ByRef datExamine As DateTime, _
                              ByRef chrNG As Char, ByRef lngFamily As Long, ByRef intKind As Integer) As Boolean
        Dim objData As DataInfo
        Dim bln未特定 As Boolean
        Dim bln更新 As Boolean
        Dim strSQL As String
        Dim enuProg As ProgressCode
        Dim datNow As DateTime
        Dim datSet As DateTime

        objData = GetListDataInfo(lngFamily, intKind)
        ' A household missing from the shared list fails before any transaction, which stops the
        ' whole batch.
        If objData Is Nothing Then Return False
        bln未特定 = True
        If Not objData Is Nothing Then
            bln未特定 = IsUpdateAccept(objData.進捗状況I)
        End If

        bln更新 = gobjDB.DbBeginTrans()
        If bln更新 = False Then
            メッセージ表示_エラー("登録準備中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If

        If bln更新 = True Then
            strSQL = "UPDATE " & gobjDBRelate.TableAccept("定額給付情報")
            ' The new state flag comes from GetValueProgress for target 審査P and the current data.
            ' The examination fields are written only when it returns 審査P.
            enuProg = GetValueProgress(ProgressCode.審査P, objData)
            strSQL = strSQL & " SET [状態フラグ]=" & CType(enuProg, Integer).ToString()
            If datAccept <> DateTime.MinValue Then
                If bln未特定 = True Then
                    strSQL = strSQL & ",[受付日]=" & CDB.To日付型(datAccept)
                    strSQL = strSQL & ",[受付場所コード]='" & Replace(g受付場所コード, "'", "''") & "'"
                    strSQL = strSQL & ",[受付端末]='" & gobjIni情報.端末名称.Replace("'", "''") & "'"
                End If
            End If
            If enuProg = ProgressCode.審査P Then
                ' 審査日 gets the chosen date, and 審査日時 gets that day at the current clock time. For
                ' example, a click at 14:05:30.250 stores the examine day at 14:05:30.250.
                If (datExamine < DateTime.MaxValue And datExamine > DateTime.MinValue) Then
                    '時刻データが消えてしまうため、元々の時刻データと審査日の日付を合成する
                    datNow = DateTime.Now
                    datSet = datExamine.Date
                    datSet = datSet.AddHours(datNow.Hour)
                    datSet = datSet.AddMinutes(datNow.Minute)
                    datSet = datSet.AddSeconds(datNow.Second)
                    datSet = datSet.AddMilliseconds(datNow.Millisecond)
                    strSQL = strSQL & ",[審査日]=" & CDB.To日付型(datExamine)
                    strSQL = strSQL & ",[審査日時]=" & gobjDBRelate.GetSqlDateTimeValue(datSet)
                Else
                    ' The hidden examine date (MaxValue) falls here and uses server time for both
                    ' fields.
                    strSQL = strSQL & ",[審査日]=" & CDB.To日付型(mServerNow)
                    strSQL = strSQL & ",[審査日時]=" & SQL_SERVER_NOW
                End If
                strSQL = strSQL & ",[審査結果]='" & "1" & "'"
            End If
            ' The reason character is quoted with single quotes doubled.
            strSQL = strSQL & ",[不備理由]='" & Replace(chrNG, "'", "''") & "'"
            ' The pay total and the household count are recomputed only when a pay amount is
            ' present.
            If objData.給付額I IsNot Nothing Then
                strSQL = strSQL & ",[給付額計]=" & GetValuePaySum(objData.世帯人数I, objData.給付額I, objData.給付辞退B).ToString()
                strSQL = strSQL & ",[世帯人数]=" & GetValueTargetCount(objData.世帯人数I, objData.給付額I).ToString()
            End If
            ' Mode, kind and household code together select the row to update.
            strSQL = strSQL & " WHERE [種別コード]=" & gSystemMode.ToString()
            strSQL = strSQL & " AND [国籍区分]=" & intKind.ToString()
            strSQL = strSQL & " AND [世帯コード]=" & lngFamily.ToString()
            strSQL = strSQL & ";"

            bln更新 = gobjDB.DbExecute(strSQL, 60)
            If bln更新 = False Then
                メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjDB.エラー内容, "")
            End If
            If bln更新 = True Then
                ' The history row is inserted before the commit, so it is rolled back together
                ' with the update.
                bln更新 = gobjHistory.InsertHistoryProvision(gSystemMode, intKind, lngFamily, HistoryAction.UPDATE)
                If bln更新 = False Then
                    メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjHistory.ErrorMessage, "")
                End If
            End If
        End If

        If bln更新 = True Then
            bln更新 = gobjDB.DbCommitTrans()
            If bln更新 = False Then
                メッセージ表示_エラー("登録処理中にエラーが発生しました。" & gobjDB.エラー内容, "")
            End If
        End If
        ' This also runs when the begin failed, because bln更新 is already False then.
        If bln更新 = False Then
            Call gobjDB.DbRollbackTrans()
        End If
        Return bln更新

    End Function

    ''' <summary>
    ''' Progress codes 0 through 5 inclusive are search targets; for example 6 or -1 returns False.
    ''' </summary>
    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        '検索対象データを返す
        If intProgress < 0 Then Return False
        If intProgress > 5 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Mode 0 gets one set of button backgrounds, and every other mode gets the other set.
    ''' </summary>
    Protected Overrides Sub SetModeImage()
        If gSystemMode = 0 Then
            Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd登録.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd全件クリア.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd削除.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.btnAcceptDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.btnExamineDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Else
            Me.cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd登録.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd全件クリア.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd削除.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.btnAcceptDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.btnExamineDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
        End If
    End Sub

End Class
