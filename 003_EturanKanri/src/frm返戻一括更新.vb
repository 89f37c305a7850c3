' A bulk-update screen that runs in one of two modes, fixed when the form is constructed, and
' writes to each household listed in the grid either a return (返戻) status with a reason or a
' not-delivered flag for the application-prompt notice. On load the grid is cleared and the reason
' combo is filled by SetReasonControl. Pressing Enter in the barcode box hands the text to the
' base class DoSearch, which fills grid rows. cmd更新 checks the reason, counts the rows, asks for
' confirmation and then calls 給付情報更新, which calls UpdateDB once per row. mFormMode decides the
' label, the combo items, the SQL and IsTargetProgress, and hidden columns 7 (household code) and
' 10 (kind) identify each row's record.
Imports GrapeCity.Win.ElTabelle
Imports ADODB
Public Class frm返戻一括更新
    Inherits EturanKanri.frm受付一括系ベース

    ''' <summary>
    ''' 返戻 is 0 and 申請勧奨不達 is 1.
    ''' </summary>
    Friend Enum 返戻一括画面モード As Integer
        返戻 = 0
        申請勧奨不達
    End Enum

    ''' <summary>
    ''' Set only in the constructor and read by every mode-dependent branch, so the mode cannot
    ''' change while the form is open.
    ''' </summary>
    Private mFormMode As 返戻一括画面モード

    Friend Sub New(Optional ByRef enmMode As 返戻一括画面モード = 返戻一括画面モード.返戻)
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        mFormMode = enmMode
        ' Only 申請勧奨不達 replaces the designer title; in 返戻 mode the designer title stays as it is.
        Select Case mFormMode
            Case 返戻一括画面モード.申請勧奨不達
                Me.Text = "申請勧奨通知不達 一括更新"
            Case Else
        End Select

    End Sub

    Private Sub cmd戻る_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub


    Private Sub frm返戻一括更新_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFontFamilyForPersonName()
        '　世帯主名称のフォント設定(2015/7/22)
        SetFontForPersonNameListSheet(Me.elt一覧)

        'イベントセット
        AddHandler Me.elt一覧.ColumnHeaders.HeaderClick, AddressOf Me.elt名簿_ColumnHeaders_HeadersClick

        Me.一覧１行高さ = Me.elt一覧.Rows(0).Height
        Call Me.一覧クリア(Me.elt一覧, 0, -1)

        ' The prefix is added to the title set in the constructor, giving for example "臨時福祉給付金
        ' 申請勧奨通知不達 一括更新". Any other system mode replaces the whole title with the product name and
        ' loses the mode title.
        Select Case gSystemMode
            Case EnmSystemMode.臨時福祉給付金
                Me.Text = "臨時福祉給付金 " + Me.Text
            Case EnmSystemMode.子育て世帯臨時特例給付金
                Me.Text = "子育て世帯臨時特例給付金 " + Me.Text
            Case Else
                Me.Text = Application.ProductName
        End Select
        '一覧の初期状態を設定
        一覧初期状態設定()
        '一覧のIDカラムを非表示とする
        elt一覧.Columns(9).Width = 1

        'バーコード欄のクリア()
        txtBarcode.Text = String.Empty
        ' SetReasonControl sets lblH_Reason first, because its error messages and the update
        ' confirmation both use that label text.
        Me.SetReasonControl()

    End Sub

    ''' <summary>
    ''' Both buttons stay disabled until a later action turns them on. cmd更新 is passed to DoSearch,
    ''' and cmd全て解除 is enabled by a grid click on a filled row.
    ''' </summary>
    Private Sub 一覧初期状態設定(Optional bln一覧クリア As Boolean = True)
        Call Me.InitializeListData(Me.elt一覧, bln一覧クリア)

        Me.cmd更新.Enabled = False
        Me.cmd全て解除.Enabled = False

    End Sub

    Private Sub cmd更新_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd更新.Click
        Dim wMsg As String
        Dim wChar As Char = CChar(vbNullChar)
        Dim intCount As Integer
        Dim intRtnCount As Integer
        ' Index 0 is the blank entry whose code is Chr(0). Picking it, or picking nothing (-1),
        ' leaves wChar at the null char, and the check below refuses to continue.
        If Me.cmbReason.SelectedIndex >= 0 And Me.cmbReason.SelectedIndex < Me.cmbReason.Items.Count Then
            wChar = CType(Me.cmbReason.SelectedItem, ComboItemChar).Code
        End If
        If wChar = Chr(0) Then
            Call メッセージ表示_警告(Me.lblH_Reason.Text & "を選択してください。", "")
            Me.cmbReason.Select()
            Exit Sub
        End If

        '更新件数カウント　→ 返戻に戻されるのが含まれていればメッセージ表示
        Call Me.更新件数カウント(Me.elt一覧, intCount, intRtnCount)
        If Me.mFormMode = 返戻一括画面モード.返戻 Then
            wMsg = "返戻一括登録を行います。"
        Else
            wMsg = "申請勧奨通知不達一括登録を行います。"
        End If
        If intRtnCount <= 0 Then
            wMsg = wMsg & "よろしいですか？"
        End If
        wMsg = wMsg & vbCrLf & vbCrLf & "    " & Me.lblH_Reason.Text.Trim & "： " & CType(Me.cmbReason.SelectedItem, ComboItemChar).Display
        ' StrConv Wide turns the digits full-width, so a count of 12 is shown as "１２".
        wMsg = wMsg & vbCrLf & "     登録件数： " & StrConv(intCount.ToString, VbStrConv.Wide, 0) & "件"
        If intRtnCount > 0 Then
            wMsg = wMsg & vbCrLf & vbCrLf & "状態が「返戻」に差し戻されるものが" & StrConv(intRtnCount.ToString, VbStrConv.Wide, 0) & "件含まれています。"
            wMsg = wMsg & vbCrLf & Me.cmd更新.Text.Trim & "を実行しますか？"
        End If

        If メッセージ表示_確認(wMsg, "") Then
            ' wMsg is passed ByRef and replaced with the success text only when every row
            ' succeeds, so the information box shows that text and not the confirmation.
            If Me.給付情報更新(wMsg, wChar) Then
                Call メッセージ表示_情報(wMsg, "")
            Else
                Call メッセージ表示_警告("一括更新中にエラーが発生しました。", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rows are processed from top to bottom, and the loop stops at the first row UpdateDB fails
    ''' on. Each earlier row has already committed its own transaction, so a False result can mean a
    ''' partial update.
    ''' </summary>
    Private Function 給付情報更新(ByRef strメッセージ As String, _
                            ByVal wChar As Char) As Boolean

        Dim intM As Integer
        Dim udtSetValue As C選挙人台帳管理.st選挙人台帳 = Nothing
        Dim intCommitCount As Integer
        Dim blnCommit As Boolean = True

        ' The form is disabled for the whole loop so the grid cannot be edited while its rows are
        ' being read.
        Me.Enabled = False

        Me.Cursor = Cursors.WaitCursor

        With Me.elt一覧
            For intM = 0 To .MaxRows - 1
                '非表示のID値の存在チェック
                If Me.elt一覧(7, intM).Text <> String.Empty Then
                    Dim intKind As Integer
                    Dim lngFamily As Long
                    '非表示列のID列：一意情報の取得
                    lngFamily = CType(Me.elt一覧(7, intM).Text, Long)
                    intKind = CType(elt一覧(10, intM).Text, Integer)
                    Select Case Me.mFormMode
                        Case 返戻一括画面モード.返戻
                            ' Only the argument that matches the current mode is used by UpdateDB;
                            ' the other receives the null char.
                            blnCommit = Me.UpdateDB(wChar, vbNullChar, lngFamily, intKind)
                        Case 返戻一括画面モード.申請勧奨不達
                            blnCommit = Me.UpdateDB(vbNullChar, wChar, lngFamily, intKind)
                        Case Else
                    End Select

                End If
                If Not blnCommit Then
                    Exit For
                End If
            Next

        End With
        Me.Enabled = True
        Me.Cursor = Cursors.Default

        給付情報更新 = blnCommit
        If blnCommit Then
            ' The modified flag is cleared only on full success, so a partial failure still counts
            ' as unsaved edits.
            mblnデータ修正 = False
            Select Case mFormMode
                Case 返戻一括画面モード.返戻
                    strメッセージ = "返戻一括更新しました。"
                Case 返戻一括画面モード.申請勧奨不達
                    strメッセージ = "申請書勧奨通知の不達状態を一括更新しました。"
                Case Else
            End Select
        End If

    End Function

    ''' <summary>
    ''' Clicking the same header twice in a row resets the tracking to -1 and sorts that column with
    ''' SortOrder.None. The kana column 4 and the number column 1 are always added as ascending
    ''' tie-breakers.
    ''' </summary>
    Private Sub elt名簿_ColumnHeaders_HeadersClick(ByVal sender As Object, _
     ByVal e As ClickEventArgs)
        Dim neoSortKeys(2) As SortItem
        Dim item1 As SortItem
        Dim item2 As SortItem
        Dim item3 As SortItem
        '指定列
        If e.Column = Me.mintソート済列 Then
            Me.mintソート済列 = -1
            item1 = New SortItem(e.Column, False, SortOrder.None)
        Else
            Me.mintソート済列 = e.Column
            item1 = New SortItem(e.Column, False, SortOrder.Ascending)
        End If
        '氏名カナ
        item2 = New SortItem(4, False, SortOrder.Ascending)
        '番号
        item3 = New SortItem(1, False, SortOrder.Ascending)
        neoSortKeys(0) = item1
        neoSortKeys(1) = item2
        neoSortKeys(2) = item3
        Me.elt一覧.Sort(neoSortKeys)
    End Sub

    Private Sub elt一覧_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles elt一覧.Click
        ' cmd全て解除 is enabled only when the active row has a value in the number column 1.
        If Me.elt一覧(1, Me.elt一覧.ActivePosition.Row).Text <> String.Empty Then
            Me.cmd全て解除.Enabled = True
        Else
            Me.cmd全て解除.Enabled = False
        End If
    End Sub

    Private Sub elt名簿_ValueChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles elt一覧.ValueChanged
        With Me.elt一覧
            ' Tag guards against re-entry. While a new row is being initialised, Tag is "1", so
            ' ValueChanged events raised by that set-up are ignored.
            If .Tag Is Nothing Then
                ' Editing the last row adds a fresh empty row, so there is always a blank row to
                ' type into.
                If .ActivePosition.Row = .MaxRows - 1 Then
                    .MaxRows += 1
                    .Tag = "1"
                    Call Me.一覧行初期設定(Me.elt一覧, .MaxRows - 1)
                    .Tag = Nothing
                End If

                Select Case e.Position.Column
                    Case 2
                        mblnデータ修正 = True
                    Case 1
                        Dim lngKey As Long
                        With Me.elt一覧(1, e.Position.Row)
                            If .Text.Trim.Length > 0 Then
                                ' The number is padded with zeros to 10 characters: "123" becomes
                                ' "0000000123", and "A12" is padded as text to "0000000A12".
                                ' Values longer than 10 characters are kept unchanged in both
                                ' branches.
                                If Long.TryParse(.Text.Trim, lngKey) Then
                                    .Value = lngKey.ToString("0000000000")
                                Else
                                    .Value = .Text.Trim.PadLeft(10, "0"c)
                                End If
                            End If
                        End With
                    Case Else
                End Select
            End If
        End With
    End Sub


    ''' <summary>
    ''' 一覧クリア処理
    ''' </summary>
    Private Sub cmd貼り付け_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd貼り付け.Click
        Dim strMessage As String = String.Empty
        strMessage = "一覧に表示されている内容はクリアされます。よろしいですか？"
        ' Clearing the list needs confirmation. It also resets the reason to no selection, so the
        ' next update requires a reason to be chosen again.
        If メッセージ表示_確認(strMessage, "") = False Then
            Exit Sub
        End If

        Me.一覧１行高さ = Me.elt一覧.Rows(0).Height
        Call Me.一覧クリア(Me.elt一覧, 0, -1)
        Call 一覧初期状態設定()
        '一覧のIDカラムを非表示とする
        elt一覧.Columns(9).Width = 1
        txtBarcode.Text = String.Empty
        cmbReason.SelectedIndex = -1
        cmbReason.Focus()


    End Sub


    Private Sub cmd全て解除_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd全て解除.Click

        If Me.elt一覧(1, Me.elt一覧.ActivePosition.Row).Text <> String.Empty Then
            ' The row's entry is removed from the base class data before its cells are cleared,
            ' because the key comes from columns 7 and 10 of that row.
            If Not String.IsNullOrEmpty(Me.elt一覧(7, Me.elt一覧.ActivePosition.Row).Text) Then
                Call Me.RemoveListDataInfo(CType(Me.elt一覧(7, Me.elt一覧.ActivePosition.Row).Text, Long), _
                CType(Me.elt一覧(10, Me.elt一覧.ActivePosition.Row).Text, Integer))
            End If

            With Me.elt一覧
                ' Only columns 1 through 9 are blanked. Column 7 is among them, so 給付情報更新 will
                ' skip this row afterwards.
                .CellRange = New GrapeCity.Win.ElTabelle.Range(1, Me.elt一覧.ActivePosition.Row, 9, Me.elt一覧.ActivePosition.Row)
                Me.elt一覧.CellText = String.Empty
                Me.elt一覧.CellBackColor = Me.LumpListCellBackColor
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the 返戻 reasons cannot be queried or read. The combo is still bound to
    ''' whatever items were loaded, with at least the blank sentinel.
    ''' </summary>
    Protected Function SetReasonControl() As Boolean
        Select Case Me.mFormMode
            Case 返戻一括画面モード.返戻
                Me.lblH_Reason.Text = "返戻理由"
            Case 返戻一括画面モード.申請勧奨不達
                Me.lblH_Reason.Text = "不達状態"
            Case Else
        End Select
        Me.cmbReason.Items.Clear()
        Dim arrList As New System.Collections.ArrayList

        ' This sentinel with code Chr(0) is the "not chosen" value that cmd更新 checks for.
        arrList.Add(New ComboItemChar(String.Empty, Chr(0)))

        Dim blnRet As Boolean = True
        Select Case Me.mFormMode
            Case 返戻一括画面モード.返戻
                Dim strSQL As String
                strSQL = "SELECT * FROM " & _
                gobjDBRelate.TableAccept("v項目名_返戻理由") & _
                " ORDER BY [キー１] ASC;"
                Dim rs As Recordset
                rs = Nothing
                blnRet = gobjDB.RsSelect(strSQL, rs, 60)
                Dim strMsg As String
                strMsg = String.Empty
                If blnRet Then
                    Try
                        Do Until rs.EOF = True
                            arrList.Add(New ComboItemChar(GetDBString(rs.Fields("翻訳１").Value), GetDBChar(rs.Fields("キー１").Value)))
                            rs.MoveNext()
                        Loop
                    Catch ex As Exception
                        strMsg = Me.lblH_Reason.Text & "の候補取得中にエラーが発生しました。"
                        strMsg = メッセージ編集(strMsg, ex.Message)
                        メッセージ表示_エラー(strMsg, "")
                        blnRet = False
                    Finally
                        ' The recordset is closed whether or not reading it threw an exception.
                        rs.Close()
                    End Try
                Else
                    strMsg = Me.lblH_Reason.Text & "の候補取得中にエラーが発生しました。"
                    strMsg = メッセージ編集(strMsg, gobjDB.エラー内容)
                    メッセージ表示_エラー(strMsg, "")
                End If
                rs = Nothing
            Case 返戻一括画面モード.申請勧奨不達
                ' This mode has two fixed choices. Their stored codes come from GetNotReachDBValue
                ' and not from a table.
                arrList.Add(New ComboItemChar("申請書勧奨通知が不達で戻ってきた", gobjDBRelate.GetNotReachDBValue(True)))
                arrList.Add(New ComboItemChar("不達情報なし", gobjDBRelate.GetNotReachDBValue(False)))
            Case Else
        End Select
        Me.cmbReason.DataSource = arrList
        Me.cmbReason.DisplayMember = "Display"
        Me.cmbReason.ValueMember = "Code"
        SetReasonControl = blnRet
    End Function


    Private Sub cmbReason_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReason.SelectedIndexChanged
        ' Focus moves on only for a real reason; choosing the blank entry at index 0 leaves focus
        ' where it is.
        If Me.cmbReason.SelectedIndex > 0 Then
            Me.txtBarcode.Focus()
        End If
    End Sub

    Private Sub txtBarcode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter) '検索
                ' Enter in the barcode box starts the search. cmd更新 is passed in so the search can
                ' update that button's state.
                Call Me.DoSearch(Me.txtBarcode, Me.elt一覧, Me.cmd更新)
            Case Else
                'NOP
        End Select
    End Sub
    ''' <summary>
    ''' 給付情報の指定した状態フラグをDB更新する関数
    ''' </summary>
    Private Function UpdateDB(ByRef chrReturn As Char, _
                              ByRef chrNoReach As Char, _
                            ByRef lngFamily As Long, _
                            ByRef intKind As Integer) _
                            As Boolean

        ' Each call is its own transaction: begin, update, history insert, commit. If any step
        ' fails, an error message is shown and the transaction is rolled back.
        Dim udtValues As DataInfo

        udtValues = Me.GetListDataInfo(lngFamily, intKind)

        UpdateDB = gobjDB.DbBeginTrans()
        If Not UpdateDB Then
            Call メッセージ表示_エラー("登録準備中にエラーが発生しました。" & gobjDB.エラー内容, "")
        End If

        If UpdateDB Then
            Dim strSQL As String
            Dim wEndProgress As ProgressCode

            strSQL = "UPDATE " & _
             gobjDBRelate.TableAccept("定額給付情報")

            Select Case mFormMode
                Case 返戻一括画面モード.返戻
                    ' GetValueProgress gives the status this household should move to. None keeps
                    ' the current 進捗状況I and writes no reason or date. Any other result writes the
                    ' new status and the reason, and writes the return date only when the result
                    ' is 返戻P.
                    wEndProgress = GetValueProgress(ProgressCode.返戻P, udtValues)
                    If wEndProgress = ProgressCode.None Then
                        strSQL = strSQL & " SET [状態フラグ]=" & CType(udtValues.進捗状況I, Integer).ToString
                    Else
                        strSQL = strSQL & " SET [状態フラグ]=" & CType(wEndProgress, Integer).ToString
                        If wEndProgress = ProgressCode.返戻P Then
                            strSQL = strSQL & ",[返戻日]=" & CDB.To日付型(mServerNow)
                        End If
                        strSQL = strSQL & ",[返戻理由]='" & CStr(chrReturn) & "'"
                    End If
                Case 返戻一括画面モード.申請勧奨不達
                    strSQL = strSQL & " SET [申請勧奨不達]='" & CStr(chrNoReach) & "'"
                Case Else
            End Select

            ' When a payment amount is present, the total and the head count are recalculated and
            ' written in the same statement.
            If Not (udtValues.給付額I Is Nothing) Then
                strSQL = strSQL & ",[給付額計]=" & GetValuePaySum(udtValues.世帯人数I, udtValues.給付額I, udtValues.給付辞退B).ToString
                strSQL = strSQL & ",[世帯人数]=" & GetValueTargetCount(udtValues.世帯人数I, udtValues.給付額I).ToString
            End If

            ' The record is found by system mode, kind from column 10 and household code from
            ' column 7.
            strSQL = strSQL & " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL = strSQL & " AND [国籍区分]=" & intKind.ToString
            strSQL = strSQL & " AND [世帯コード]=" & lngFamily.ToString
            strSQL = strSQL & ";"

            UpdateDB = gobjDB.DbExecute(strSQL, 60)
            If Not UpdateDB Then
                Call メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjDB.エラー内容, "")
            End If

            ' The history row is written only after the update succeeds and inside the same
            ' transaction, so a history failure rolls the update back as well.
            If UpdateDB Then
                UpdateDB = gobjHistory.InsertHistoryProvision(gSystemMode, _
                                                      intKind, _
                                                      lngFamily, _
                                                      HistoryAction.UPDATE)
                If Not UpdateDB Then
                    Call メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjHistory.ErrorMessage, "")
                End If
            End If
        End If


        If UpdateDB Then
            UpdateDB = gobjDB.DbCommitTrans()
            If Not UpdateDB Then
                Call メッセージ表示_エラー("登録処理中にエラーが発生しました。" & gobjDB.エラー内容, "")
            End If
        End If

        If Not UpdateDB Then
            Call gobjDB.DbRollbackTrans()
        End If


    End Function

    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Select Case Me.mFormMode
            Case 返戻一括画面モード.返戻
                ' In 返戻 mode only progress codes 0 to 3 inclusive are accepted, so 2 passes and 4
                ' is rejected. The other mode accepts every code.
                If CType(intProgress, Integer) < 0 OrElse _
                  CType(intProgress, Integer) > 3 Then
                    Return False
                Else
                    Return True
                End If
            Case Else
                Return True
        End Select
    End Function

    Protected Overrides Sub SetModeImage()
        ' All four buttons get the same background, chosen by system mode; every mode other than
        ' 臨時福祉給付金 uses the 子育て image.
        If gSystemMode = EnmSystemMode.臨時福祉給付金 Then
            Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd更新.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd貼り付け.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd全て解除.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            Me.cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd更新.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd貼り付け.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd全て解除.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub
End Class
