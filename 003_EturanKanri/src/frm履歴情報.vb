' Lets the user pick one household or person, show that target's change history in a grid, and
' export the grid to an Excel workbook. A search reads the typed keys into the mSearchKey fields
' (getInputKey) and counts matches with a SQL count query. It then fetches up to about a hundred
' candidate rows, or falls back to the newest history-table row when the live tables have none,
' and asks the user to choose when several are found. The chosen row is kept in mTargetData, and
' the selected kind in mTargetKind. doSearch passes that row's keys to gobjHistory, and
' showHistory turns the returned recordset into grid columns and rows. createExcel later reads
' mTargetData, mTargetKind and the grid, so an export needs a finished search; only showHistory
' enables the Excel button.
Imports System.IO
Imports ExcelCreator6


Public Class frm履歴情報
    Inherits frm受付系画面ベース

    ''' <summary>
    ''' Minimum total length of the partial-match keys (kana name, kanji name, address code, plus
    ''' credit for a partial birth date) that getInputKey requires when neither a personal number
    ''' nor a full date narrows the search.
    ''' </summary>
    Private Const cInputTextLengthMin As Integer = 2 '入力文字数最小値
    Private Const cExcelName = "履歴情報"             'ファイル名
    Private Const cSourceFolder = "Xls"              'テンプレートファイルの格納フォルダ
    Private Const cSourceFolderCustom = "custom"     'テンプレートファイルの格納フォルダ(カスタマイズ用)
    Private Const cTempFolder = "PRTTEMP"            'ファイル保存先
    Private Const cExcelFileExtension = ".xls"  '拡張子
    Private Const cDialogFilter As String = "Excelファイル(*.xls)|*.xls|すべてのファイル(*.*)|*.*"
    ''' <summary>
    ''' Caps used in createExcel so that columns written from the template's start cell stop at this
    ''' column index.
    ''' </summary>
    Private Const cExcelMaxCol As Integer = 255              'Excelの最大列数（のはず..）
    ''' <summary>
    ''' Caps used in createExcel so that rows written from the template's data row stop at this row
    ''' index.
    ''' </summary>
    Private Const cExcelMaxRow As Integer = 65535            'Excelの最大行数（のはず..）


    ''' <summary>
    ''' Members 0 to 4 correspond to the string Tags of the kind radio buttons;
    ''' rdoKind_CheckedChanged and doSearch parse the Tag and compare it with these members.
    ''' </summary>
    Private Enum HistoryKind
        給付情報
        振込情報
        返金口座情報
        個人情報
        メモ情報
    End Enum

    ''' <summary>
    ''' Positions in the string arrays built by searchKeyDaya and kept in mTargetData; the member
    ''' count sets the array length, so a new member widens every row.
    ''' </summary>
    Private Enum HistorySearchDataIdx
        バーコード
        国籍区分
        世帯コード
        漢字氏名
        カナ氏名
        生年月日
        性別
        個人番号
        支給番号
        現住所住所コード
    End Enum

    '画面入力の検索条件
    Private mSearchKeyバーコード As String     'バーコード
    Private mSearchKey支給番号 As String     '支給番号
    ''' <summary>
    ''' Numeric keys use Integer.MinValue or Long.MinValue as the "not entered" marker and string
    ''' keys use Nothing; getSqlInputPerson and the history queries test for these markers.
    ''' </summary>
    Private mSearchKey国籍区分 As Integer  '国籍区分
    Private mSearchKey個人番号 As Long     '個人番号
    Private mSearchKeyカナ氏名 As String       'カナ氏名（全角．検索時は半角へ．）
    Private mSearchKey漢字氏名 As String       '漢字氏名
    Private mSearchKey生年月日 As String       '生年月日（和暦10文字を前方n文字＋"％"とする）
    Private mSearchKey現住所住所コード As String       '現住所　住所コード

    ''' <summary>
    ''' Tag string of the kind radio selected when the search ran; createExcel turns it back into
    ''' that radio's caption.
    ''' </summary>
    Private mTargetKind As String
    ''' <summary>
    ''' The chosen target row, indexed by HistorySearchDataIdx; Nothing until a search picks one,
    ''' and cleared by clearControl and at the start of doSearch.
    ''' </summary>
    Private mTargetData() As String

    ''' <summary>
    ''' Chooses the button images from gSystemMode: 0 gets one image set and any other value gets
    ''' the other; the same mode value also filters the 種別コード column in the household queries.
    ''' </summary>
    Protected Overrides Sub SetModeImage()
        If gSystemMode = 0 Then
            Me.btnPersonBD.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.btnClear.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.btnSearch.BackgroundImage = My.Resources.臨時画面検索ボタン
            Me.btnExcel.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.btnCancel.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Else
            Me.btnPersonBD.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.btnClear.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.btnSearch.BackgroundImage = My.Resources.子育て画面検索ボタン
            Me.btnExcel.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.btnCancel.BackgroundImage = My.Resources.子育て画面戻るボタン背景
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        clearControl()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        '保存先フォルダの選択（SaveFileDialogクラスのインスタンスを作成）
        Dim sfd As New SaveFileDialog()

        'はじめのファイル名を指定する
        sfd.FileName = cExcelName & cExcelFileExtension
        sfd.Title = Me.Text
        sfd.Filter = cDialogFilter
        sfd.InitialDirectory = gobjIni情報.ExcelFolder
        sfd.RestoreDirectory = True
        sfd.OverwritePrompt = True

        Dim saveFnm As String = Nothing
        'ダイアログを表示する
        If sfd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            saveFnm = sfd.FileName
        End If

        ' The dialog is disposed before the workbook is built; a cancelled dialog leaves saveFnm
        ' as Nothing and the method ends there.
        sfd.Dispose()
        sfd = Nothing

        If String.IsNullOrEmpty(saveFnm) Then
            Exit Sub
        End If

        ' The form is disabled with a wait cursor while the workbook is built; both creation and
        ' copy failures are handled without leaving the method, so the re-enable steps at the end
        ' always run.
        Me.Enabled = False
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor

        ' createExcel writes to a fixed file in the PRTTEMP folder beside the executable and
        ' returns its path. It returns Nothing after it has already shown its own error message.
        Dim TempFnm As String = createExcel()

        If Not String.IsNullOrEmpty(TempFnm) Then
            Try
                ' Overwriting is allowed because the dialog's OverwritePrompt has already asked
                ' the user.
                File.Copy(TempFnm, saveFnm, True)
                Me.ShowInformationMessage("ファイルを保存しました。", Me.Text)
            Catch ex As Exception
                Me.ShowErrorMessageCommon("ファイルの保存に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxIcon.Exclamation)
            End Try
        End If

        Application.DoEvents()

        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False
        Me.Enabled = True
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        doSearch()
    End Sub

    ''' <summary>
    ''' Fonts are set first so the name label can take the text box's height. Then every input is
    ''' cleared and the kind whose Tag is "0", 給付情報, is selected.
    ''' </summary>
    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        SetFontFamilyForPersonName()
        SetFontForPersonNameText(txtPersonName)
        lblH_PersonName.Height = txtPersonName.Height
        clearControl()
        SetRadioSelectValue(pnlKind, (0).ToString)
    End Sub

    ''' <summary>
    ''' Row-header cells have a ColumnIndex of -1. For each data row the default painting is drawn,
    ''' then a 1-based row number is centred on top, so RowIndex 0 shows "1". Handled stops the grid
    ''' from painting over it again.
    ''' </summary>
    Private Sub dgvHistory_CellPainting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvHistory.CellPainting
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Shared by all five kind radios. It fires both for the radio being checked and for the one
    ''' being unchecked, so the barcode panel is disabled while the 個人情報 radio is checked and
    ''' enabled again once another kind is chosen. getInputKey reads the barcode and 支給番号 only from
    ''' an enabled panel, so those keys are ignored for the person kind.
    ''' </summary>
    Private Sub rdoKind_CheckedChanged(sender As Object, e As EventArgs) Handles rdoKind0.CheckedChanged, rdoKind1.CheckedChanged, rdoKind2.CheckedChanged, rdoKind3.CheckedChanged, rdoKind4.CheckedChanged
        Dim objRadio = DirectCast(sender, RadioButton)
        Dim intKind As Integer

        If TypeOf objRadio.Tag Is String Then
            intKind = Integer.MinValue
            If Integer.TryParse(DirectCast(objRadio.Tag, String), intKind) Then
                If intKind = HistoryKind.個人情報 Then
                    pnlBarcode.Enabled = Not objRadio.Checked
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' KeyData includes modifier keys, so only a bare Enter matches. Enter in a non-empty barcode
    ''' or 支給番号 box runs a barcode-only search that skips the name and date checks. Enter anywhere
    ''' else goes through the search button, so both paths end in doSearch.
    ''' </summary>
    Private Sub SearchControl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSikyuNo.KeyDown, txtBarcode.KeyDown, txtPersonNo.KeyDown, txtPersonNameKana.KeyDown, txtPersonName.KeyDown, txtPersonBD.KeyDown, txtAddressCode.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                If sender.Equals(txtBarcode) AndAlso
                    Not String.IsNullOrEmpty(txtBarcode.Text.Trim) Then
                    doSearch(True)
                ElseIf sender.Equals(txtSikyuNo) AndAlso
                    Not String.IsNullOrEmpty(txtSikyuNo.Text.Trim) Then
                    doSearch(True)
                Else
                    If btnSearch.CanFocus Then btnSearch.Focus()
                    btnSearch.PerformClick()
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Resets the grid, every input panel and the chosen target; the Excel button stays disabled
    ''' until the next successful search.
    ''' </summary>
    Private Sub clearControl()
        clearShowData()
        ClearControlOnContainer(pnlBarcode)
        ClearControlOnContainer(pnlKind)
        ClearControlOnContainer(pnlPerson)
        ClearControlOnContainer(pnlNationality)
        mTargetKind = Nothing
        mTargetData = Nothing
    End Sub

    '前回内容のクリア
    Private Sub clearShowData()
        ' Columns are rebuilt on every search from the recordset's fields, so both rows and
        ' columns are removed here.
        dgvHistory.Rows.Clear()
        dgvHistory.Columns.Clear()
        btnExcel.Enabled = False
    End Sub

    '==============================================================================
    '　機能：取得したデータからExcelファイルを作成
    '　引数：なし
    '　戻値：作成成功なら一時ファイルのフルパス（ファイル名までを含む）．
    '　　　　失敗ならNothing
    '==============================================================================
    Private Function createExcel() As String
        Dim strTemplatePath As String
        Dim strBookPath As String
        Dim isCreate As Boolean
        Dim xls As XlsxCreator


        ' A workbook in Xls\custom with the same file name takes precedence over the standard one
        ' in Xls.
        strTemplatePath =
            Path.Combine(
                Path.Combine(My.Application.Info.DirectoryPath, cSourceFolder),
                Path.Combine(cSourceFolderCustom,
                cExcelName & cExcelFileExtension)
            )

        If Not File.Exists(strTemplatePath) Then
            strTemplatePath = Path.Combine(Path.Combine(My.Application.Info.DirectoryPath, cSourceFolder), cExcelName & cExcelFileExtension)
        End If

        ' Output always goes to the same file under PRTTEMP, so each export replaces the previous
        ' temporary workbook.
        strBookPath = Path.Combine(Path.Combine(My.Application.Info.DirectoryPath, cTempFolder), cExcelName & cExcelFileExtension)

        isCreate = True
        xls = New XlsxCreator()
        Try
            Dim PosHead As Size
            Dim PosData As Size
            Dim colCount As Integer
            Dim rowCount As Integer
            Dim colIdx As Integer
            Dim rowIdx As Integer
            Dim posRow As Integer
            Dim NoWidth As Integer

            ' CreateDirectory does nothing when the folder already exists. The template is copied
            ' first so that the library opens and edits the copy rather than the template.
            Directory.CreateDirectory(Path.GetDirectoryName(strBookPath))
            File.Copy(strTemplatePath, strBookPath, True)
            xls.OpenBook(strBookPath, "")

            '対象者情報の書き込み
            xls.Cell("**国籍区分").Str = getRadioText(Me.pnlNationality, mTargetData(HistorySearchDataIdx.国籍区分))
            xls.Cell("**個人番号").Str = mTargetData(HistorySearchDataIdx.個人番号)
            xls.Cell("**氏名カナ").Str = mTargetData(HistorySearchDataIdx.カナ氏名)
            xls.Cell("**氏名漢字").Str = mTargetData(HistorySearchDataIdx.漢字氏名)
            xls.Cell("**種別").Str = getRadioText(Me.pnlKind, mTargetKind)

            '見出し項目開始位置
            PosHead = xls.GetVarNamePos("**見出し", 0)

            ' Last column index to write, capped at cExcelMaxCol. With 10 grid columns and the
            ' marker in column 2 this is Min(9, 253) = 9, so columns 2 to 11 are filled.
            colCount = Math.Min(dgvHistory.ColumnCount - 1, cExcelMaxCol - PosHead.Width)
            For colIdx = 0 To colCount
                ' セルをコピーしてから貼り付け
                If colIdx > 0 Then
                    ' Each new header cell first receives a copy of the cell to its left, so the
                    ' template's formatting of the first header spreads across all headers before
                    ' the text is written.
                    xls.Pos(PosHead.Width + (colIdx - 1), PosHead.Height).Copy()
                    xls.Pos(PosHead.Width + colIdx, PosHead.Height).Paste()
                End If

                xls.Pos(PosHead.Width + colIdx, PosHead.Height).Str = dgvHistory.Columns(colIdx).HeaderText
            Next

            'データ開始位置
            PosData = xls.GetVarNamePos("**内容", 0)
            'No欄幅取得
            NoWidth = xls.GetVarNamePos("**番号", 0).Width

            colCount = Math.Min(dgvHistory.ColumnCount - 1, cExcelMaxCol - PosData.Width)
            ' With 3 grid rows and data starting at row 5, rowCount is Min(2, 65530) = 2, so rows
            ' 5 to 7 are written.
            rowCount = Math.Min(dgvHistory.RowCount - 1, cExcelMaxRow - PosData.Height)
            ' The first data row is widened first by copying each formatted cell to its right-hand
            ' neighbour; every later row then inherits that whole row through RowCopy.
            For colIdx = 1 To colCount
                xls.Pos(PosData.Width + (colIdx - 1), PosData.Height).Copy()
                xls.Pos(PosData.Width + colIdx, PosData.Height).Paste()
            Next

            For rowIdx = 0 To rowCount
                posRow = PosData.Height + rowIdx

                If rowIdx > 0 Then
                    ' 行をコピーしてから貼り付け
                    xls.RowCopy(posRow - 1, posRow)
                End If

                '行番号
                xls.Pos(NoWidth, posRow).Str = (rowIdx + 1).ToString
                For colIdx = 0 To colCount
                    ' Grid cells hold strings produced by GetDBString in showHistory, so ToString
                    ' returns the text unchanged.
                    xls.Pos(PosData.Width + colIdx, posRow).Str = dgvHistory.Item(colIdx, rowIdx).Value.ToString
                Next
            Next
            ' isCreate is still True here, so the book is saved on close. An exception before this
            ' point skips CloseBook, and the Finally block disposes the library object in either
            ' case.
            xls.CloseBook(isCreate)

        Catch ex As Exception
            Me.ShowErrorMessageCommon("ファイルの出力に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxIcon.Exclamation)
            isCreate = False
        Finally
            If xls IsNot Nothing Then
                xls.Dispose()
                xls = Nothing
            End If
        End Try

        ' The caller tests the result with IsNullOrEmpty; Nothing means an error message has
        ' already been shown.
        If isCreate Then
            Return strBookPath
        Else
            Return Nothing
        End If
    End Function

    '検索、履歴表示
    Private Sub doSearch(Optional ByRef isBarcode As Boolean = False)
        ' isBarcode limits getInputKey to the barcode, 支給番号 and nationality keys. The steps run in
        ' order: clear, check the kind, read the keys, find one target, fetch its history, then
        ' show it.
        Dim objHistory As ADODB.Recordset

        '前回内容のクリア
        clearShowData()
        mTargetKind = Nothing
        mTargetData = Nothing
        ' The kind Tag is kept for createExcel. If no kind is selected, the search stops before
        ' the form is disabled.
        mTargetKind = Me.GetRadioSelectValue(Me.pnlKind)
        Dim intKind As Integer

        If String.IsNullOrEmpty(mTargetKind) Then
            Me.ShowErrorMessageInput("検索する履歴情報の種別を選択してください。")
            Exit Sub
        End If

        intKind = Integer.MinValue
        ' A Tag that does not parse as an integer skips the whole search without a message,
        ' leaving the grid cleared.
        If Integer.TryParse(mTargetKind, intKind) Then
            If Not getInputKey(isBarcode) Then Exit Sub

            ' Every exit after this point passes through DOSEARCH_EXIT, which restores the enabled
            ' state and the cursor.
            Me.UseWaitCursor = True
            Me.Cursor = Cursors.WaitCursor
            Me.Enabled = False

            ' Every kind except 個人情報 searches household records; 個人情報 searches person records
            ' directly, which matches its disabled barcode panel.
            mTargetData = searchKeyDaya(intKind <> HistoryKind.個人情報)

            If mTargetData Is Nothing Then GoTo DOSEARCH_EXIT

            ' searchKeyDaya always fills this column from GetDBLong(...).ToString, so Long.Parse
            ' receives a digit string.
            Dim personNo As Long = Long.Parse(mTargetData(HistorySearchDataIdx.個人番号))

            objHistory = Nothing
            ' The household kinds query by nationality and household code; 振込情報 and 返金口座情報 share
            ' one query and differ only in its first Boolean argument. The person kind queries by
            ' personal number and nationality.
            Select Case intKind
                Case HistoryKind.給付情報
                    objHistory = gobjHistory.SelectHistoryProvision(gSystemMode, Integer.Parse(mTargetData(HistorySearchDataIdx.国籍区分)), Long.Parse(mTargetData(HistorySearchDataIdx.世帯コード)))
                Case HistoryKind.振込情報
                    objHistory = gobjHistory.SelectHistoryPayInfo(True, gSystemMode, Integer.Parse(mTargetData(HistorySearchDataIdx.国籍区分)), Long.Parse(mTargetData(HistorySearchDataIdx.世帯コード)))
                Case HistoryKind.返金口座情報
                    objHistory = gobjHistory.SelectHistoryPayInfo(False, gSystemMode, Integer.Parse(mTargetData(HistorySearchDataIdx.国籍区分)), Long.Parse(mTargetData(HistorySearchDataIdx.世帯コード)))
                Case HistoryKind.個人情報
                    objHistory = gobjHistory.SelectHistoryPerson(personNo, Integer.Parse(mTargetData(HistorySearchDataIdx.国籍区分)))
                Case HistoryKind.メモ情報
                    objHistory = gobjHistory.SelectHistoryMemo(gSystemMode, Integer.Parse(mTargetData(HistorySearchDataIdx.国籍区分)), Long.Parse(mTargetData(HistorySearchDataIdx.世帯コード)))
            End Select

            ' If gobjHistory returns Nothing with no error message, no message is shown and the
            ' grid stays empty.
            If objHistory Is Nothing And Not String.IsNullOrEmpty(gobjHistory.ErrorMessage) Then
                Me.ShowErrorMessageDB("履歴情報の取得に失敗しました。", gobjHistory.ErrorMessage)
            End If

            '履歴の表示
            If objHistory IsNot Nothing Then

                ' The inputs are refilled from the chosen row only after the grid is shown. Names,
                ' birth date and address are written only when the kanji name is non-empty. That
                ' name is empty for rows hidden by the ＤＶフラグ check and for rows from the key-only
                ' person history query, and then the user's typed values stay.
                If showHistory(objHistory) Then
                    txtBarcode.Text = mTargetData(HistorySearchDataIdx.バーコード)
                    txtSikyuNo.Text = mTargetData(HistorySearchDataIdx.支給番号)
                    SetRadioSelectValue(pnlNationality, mTargetData(HistorySearchDataIdx.国籍区分))

                    If personNo <> Long.MinValue Then
                        txtPersonNo.Text = mTargetData(HistorySearchDataIdx.個人番号)
                    End If

                    If Not String.IsNullOrEmpty(mTargetData(HistorySearchDataIdx.漢字氏名)) Then
                        txtPersonNameKana.Text = mTargetData(HistorySearchDataIdx.カナ氏名)
                        txtPersonName.Text = mTargetData(HistorySearchDataIdx.漢字氏名)
                        txtPersonBD.Text = mTargetData(HistorySearchDataIdx.生年月日)
                        txtAddressCode.Text = mTargetData(HistorySearchDataIdx.現住所住所コード)
                    End If
                End If
                ' The recordset is closed whether or not showHistory succeeded.
                objHistory.Close()
                objHistory = Nothing
            End If
DOSEARCH_EXIT:
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            Me.UseWaitCursor = False
        End If
    End Sub

    '検索条件の取得（画面→）
    Private Function getInputKey(Optional ByRef isBarcode As Boolean = False) As Boolean
        ' Reads the inputs into the mSearchKey fields and returns True when a search may run. The
        ' result lives in the function-name variable, and each check runs only while it is still
        ' True, so the first failing check shows its message and the remaining checks are skipped.
        Dim buf As String       '作業バッファ

        'キーを初期化
        mSearchKeyバーコード = Nothing
        mSearchKey支給番号 = Nothing
        ' Every key is reset first so that values from an earlier search cannot carry into this
        ' one.
        mSearchKey国籍区分 = Integer.MinValue
        mSearchKey個人番号 = Long.MinValue
        mSearchKeyカナ氏名 = Nothing
        mSearchKey漢字氏名 = Nothing
        mSearchKey生年月日 = Nothing
        mSearchKey現住所住所コード = Nothing

        getInputKey = True
        ' The barcode and 支給番号 are read only while the panel is enabled, which is not the case for
        ' the 個人情報 kind.
        If pnlBarcode.Enabled Then
            mSearchKeyバーコード = txtBarcode.Text.Trim
            mSearchKey支給番号 = txtSikyuNo.Text.Trim
        End If

        '国籍区分の取得
        buf = Me.GetRadioSelectValue(Me.pnlNationality)
        If Not String.IsNullOrEmpty(buf) Then
            ' Integer.Parse relies on the nationality radio Tags being numeric.
            mSearchKey国籍区分 = Integer.Parse(buf)
        End If


        ' A barcode search skips every remaining check and returns True with only the barcode,
        ' 支給番号 and nationality keys set.
        If Not isBarcode Then
            ' A chosen nationality counts as a condition for the "nothing entered" check but adds
            ' nothing to inputTextLength.
            Dim isSearch As Boolean = (mSearchKey国籍区分 <> Integer.MinValue)
            Dim isToMin As Boolean = False

            Dim inputTextLength As Integer = 0

            If getInputKey Then

                buf = txtPersonNo.Text.Trim
                If Not String.IsNullOrEmpty(buf) Then
                    isSearch = True
                    ' isToMin means the search is specific enough; a personal number or a full
                    ' 8-character date passes the minimum-length check on its own.
                    isToMin = True
                    ' TryParse leaves the field at 0 on failure, but the False result stops the
                    ' search before the value is used.
                    getInputKey = Long.TryParse(buf, mSearchKey個人番号)
                    If Not getInputKey Then
                        Me.ShowErrorMessageInput(lblH_PersonNo.Text & "には数字を入力してください。")
                        txtPersonNo.SelectAll()
                    End If
                End If
            End If

            If getInputKey Then
                mSearchKeyカナ氏名 = txtPersonNameKana.Text.Replace(vbTab, String.Empty).Trim
                If Not String.IsNullOrEmpty(mSearchKeyカナ氏名) Then
                    isSearch = True
                    inputTextLength += mSearchKeyカナ氏名.Length
                    ' The length counts the characters as typed; the stored key is then converted
                    ' to narrow katakana for matching.
                    mSearchKeyカナ氏名 = StrConv(mSearchKeyカナ氏名, VbStrConv.Katakana Or VbStrConv.Narrow)
                End If
            End If

            If getInputKey Then
                mSearchKey漢字氏名 = txtPersonName.Text.Replace(vbTab, String.Empty).Trim
                If Not String.IsNullOrEmpty(mSearchKey漢字氏名) Then
                    isSearch = True
                    inputTextLength += mSearchKey漢字氏名.Length
                End If
            End If

            If getInputKey Then
                txtPersonBD.ActionLostFocus()
                buf = txtPersonBD.Text.Trim
                If Not String.IsNullOrEmpty(buf) Then
                    isSearch = True
                    ' GetSqlDateTextValue produces the date key; an empty result means the entry
                    ' cannot be used as a date.
                    buf = GetSqlDateTextValue(buf)
                    getInputKey = Not String.IsNullOrEmpty(buf)
                    If Not getInputKey Then
                        Me.ShowErrorMessageInput(btnPersonBD.Text & "に日付として使用できない値が入力されています。")
                        txtPersonBD.SelectAll()
                    Else
                        mSearchKey生年月日 = buf
                        ' A partial date adds to the length total: a 4-character key counts 2, and
                        ' a 6-character key counts 4, which passes on its own. An 8-character key
                        ' is a full date and sets isToMin. For example, a one-character kanji name
                        ' plus a 4-character date gives 1 + 2 = 3, which is at least 2 and passes.
                        Select Case mSearchKey生年月日.Length
                            Case 4
                                inputTextLength += 2
                            Case 6
                                inputTextLength += 4
                            Case 8
                                isToMin = True
                        End Select
                    End If
                End If
            End If
            If getInputKey Then
                mSearchKey現住所住所コード = txtAddressCode.Text.Trim
                If Not String.IsNullOrEmpty(mSearchKey現住所住所コード) Then
                    isSearch = True
                    inputTextLength += mSearchKey現住所住所コード.Length
                End If
            End If

            If getInputKey Then
                ' For example, a chosen nationality alone makes isSearch True but leaves the
                ' length at 0, so the next step rejects the search as too few conditions.
                getInputKey = isSearch
                If Not getInputKey Then
                    Me.ShowErrorMessageInput("検索条件を入力してください。")
                End If
            End If

            If getInputKey Then
                If Not isToMin Then
                    ' For example, a single kana character gives 1 < 2 and is rejected, while two
                    ' characters pass.
                    isToMin = (inputTextLength >= cInputTextLengthMin)
                End If

                getInputKey = isToMin
                If Not getInputKey Then
                    Me.ShowErrorMessageInput("検索条件が少なすぎます。")
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the caption of the radio whose string Tag equals strValue, or an empty string when
    ''' no radio matches.
    ''' </summary>
    Private Function getRadioText(ByRef pnlTarget As Panel, ByRef strValue As String) As String
        '引数についてのガードは被呼び出し元で行う
        Dim objRadio As RadioButton
        For Each obj As Control In pnlTarget.Controls
            If TypeOf obj Is RadioButton Then
                objRadio = DirectCast(obj, RadioButton)
                If obj.Tag IsNot Nothing AndAlso TypeOf obj.Tag Is String AndAlso (DirectCast(obj.Tag, String)).Equals(strValue) Then
                    Return obj.Text
                End If
            End If
        Next

        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds the WHERE fragment from the keys that are set, each column prefixed with strTableName
    ''' and joined by " AND ". With no keys it returns an empty string, and callers then leave the
    ''' condition out. For example, nationality 1 and personal number 42 with prefix "p." give
    ''' "p.[国籍区分]=1 AND p.[個人番号]=42".
    ''' </summary>
    Private Function getSqlInputPerson(ByRef strTableName As String) As String
        Dim buf As String


        getSqlInputPerson = String.Empty

        If mSearchKey国籍区分 <> Integer.MinValue Then
            getSqlInputPerson = strTableName & "[国籍区分]=" & mSearchKey国籍区分.ToString
        End If

        If mSearchKey個人番号 <> Long.MinValue Then
            If Not String.IsNullOrEmpty(getSqlInputPerson) Then
                getSqlInputPerson &= " AND "
            End If
            getSqlInputPerson &= strTableName & "[個人番号]=" & mSearchKey個人番号.ToString
        End If

        If Not String.IsNullOrEmpty(mSearchKeyカナ氏名) Then
            If Not String.IsNullOrEmpty(getSqlInputPerson) Then
                getSqlInputPerson &= " AND "
            End If
            getSqlInputPerson &= strTableName & "[カナ氏名] LIKE " & GetSQLOutWild(mSearchKeyカナ氏名, 0)
        End If

        If Not String.IsNullOrEmpty(mSearchKey漢字氏名) Then
            If Not String.IsNullOrEmpty(getSqlInputPerson) Then
                getSqlInputPerson &= " AND "
            End If
            getSqlInputPerson &= strTableName & "[漢字氏名] LIKE " & GetSQLOutWild(mSearchKey漢字氏名, 0)
        End If

        If Not String.IsNullOrEmpty(mSearchKey生年月日) Then
            buf = Nothing

            ' A 4- or 6-character key is padded with underscores, the SQL single-character
            ' wildcard, to eight characters, so "198504" becomes LIKE '198504__'. Eight characters
            ' give an exact match, and any other length adds no condition.
            Select Case mSearchKey生年月日.Length
                Case 4
                    buf = strTableName & "[生年月日] LIKE '" & mSearchKey生年月日 & "____'"
                Case 6
                    buf = strTableName & "[生年月日] LIKE '" & mSearchKey生年月日 & "__'"
                Case 8
                    buf = strTableName & "[生年月日]='" & mSearchKey生年月日 & "'"
            End Select

            If Not String.IsNullOrEmpty(buf) Then
                If Not String.IsNullOrEmpty(getSqlInputPerson) Then
                    getSqlInputPerson &= " AND "
                End If
                getSqlInputPerson &= buf
            End If
        End If

        If Not String.IsNullOrEmpty(mSearchKey現住所住所コード) Then
            If Not String.IsNullOrEmpty(getSqlInputPerson) Then
                getSqlInputPerson &= " AND "
            End If
            getSqlInputPerson &= strTableName & "[現住所住所コード] LIKE " & GetSQLOutWild(mSearchKey現住所住所コード, 1)
        End If

    End Function

    ''' <summary>
    ''' Sorts first by the text key entered with the highest priority (kana, then kanji, then birth
    ''' date) and puts the address code in front when one was given. For example, kanji name plus
    ''' address code gives 現住所住所コード, 漢字氏名, カナ氏名, 生年月日.
    ''' </summary>
    Private Function getSqlOrder(ByRef strTableName As String) As String
        getSqlOrder = Nothing
        If Not String.IsNullOrEmpty(mSearchKeyカナ氏名) Then
            getSqlOrder = strTableName & "[カナ氏名]ASC," & strTableName & "[漢字氏名]ASC," & strTableName & "[生年月日]ASC"
        ElseIf Not String.IsNullOrEmpty(mSearchKey漢字氏名) Then
            getSqlOrder = strTableName & "[漢字氏名]ASC," & strTableName & "[カナ氏名]ASC," & strTableName & "[生年月日]ASC"
        ElseIf Not String.IsNullOrEmpty(mSearchKey生年月日) Then
            getSqlOrder = strTableName & "[生年月日]ASC," & strTableName & "[カナ氏名]ASC," & strTableName & "[漢字氏名]ASC"
        Else
            getSqlOrder = strTableName & "[生年月日]ASC," & strTableName & "[漢字氏名]ASC," & strTableName & "[カナ氏名]ASC"
        End If

        If Not String.IsNullOrEmpty(mSearchKey現住所住所コード) Then
            getSqlOrder = strTableName & "[現住所住所コード]ASC," & getSqlOrder
        End If
    End Function

    Private Function getSqlSearchDataPersonFields() As String
        ' The parameterless form returns the full column list.
        Return Me.getSqlSearchDataPersonFields(False)
    End Function

    ''' <summary>
    ''' The key-only form keeps the same column aliases but fills them with NULL, so searchKeyDaya
    ''' can read both shapes by the same field names.
    ''' </summary>
    Private Function getSqlSearchDataPersonFields(ByRef isOnlyKey As Boolean) As String
        If Not isOnlyKey Then
            Return "p.[国籍区分],p.[個人番号],p.[漢字氏名],p.[カナ氏名],p.[現住所住所コード],p.[ＤＶフラグ],v1.[翻訳１]AS[性別S]," &
                Me.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D]"
        Else        'キーのみの場合はフィールドの内容は不要なのでNull
            Return "p.[国籍区分],p.[個人番号],(NULL)AS[漢字氏名],(NULL)AS[カナ氏名],(NULL)AS[現住所住所コード],(NULL)AS[ＤＶフラグ],(NULL)AS[性別S],(NULL)AS[生年月日D]"
        End If
    End Function

    ''' <summary>
    ''' With isGetData False this builds a count over the same FROM and WHERE; with True it returns
    ''' up to 101 sorted rows with person columns. Household rows are joined to their representative
    ''' person through 代表者番号 = 個人番号, and the gender caption join is added only for the data form.
    ''' </summary>
    Private Function getSqlSearchFamily(ByRef isGetData As Boolean) As String
        Dim Sql, work As String

        If isGetData Then
            Sql = "SELECT TOP " & (101).ToString & " d.[バーコード],d.[国籍区分],d.[世帯コード],d.[支給番号]," & getSqlSearchDataPersonFields()
        Else
            Sql = "SELECT Count(*)AS[件数]"
        End If
        'テーブル指定
        Sql &= " FROM (" & Me.TableAccept("定額給付情報") & " d"
        Sql &= " LEFT JOIN " & Me.TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード] AND d.[代表者番号]=p.[個人番号])"
        If isGetData Then Sql &= " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]"

        ' The mode condition always opens the WHERE clause, so every later condition is appended
        ' with AND. Single quotes in the barcode and 支給番号 are doubled so each value stays inside
        ' its string literal.
        Sql &= " WHERE d.[種別コード]=" & gSystemMode.ToString
        '条件
        If Not String.IsNullOrEmpty(mSearchKeyバーコード) Then
            Sql &= " AND d.[バーコード]='" & mSearchKeyバーコード.Replace("'", "''") & "'"
        End If
        If Not String.IsNullOrEmpty(mSearchKey支給番号) Then
            Sql &= " AND d.[支給番号]='" & mSearchKey支給番号.Replace("'", "''") & "'"
        End If
        work = Me.getSqlInputPerson("p.")
        If Not String.IsNullOrEmpty(work) Then
            Sql &= " AND " & work
        End If

        If isGetData Then
            Sql &= " ORDER BY " & Me.getSqlOrder("p.") & ";"
        Else
            Sql &= ";"
        End If

        Return Sql
    End Function

    'バーコード、支給番号が入力された場合の履歴情報
    Private Function getSqlSearchFamilyHistory() As String
        ' Fallback used when the live household table has no match. It takes the newest
        ' 受付処理履歴_給付情報 row, by 履歴番号, for the barcode or 支給番号. With neither key it returns an empty
        ' string, which searchKeyDaya reports as no match.
        If String.IsNullOrEmpty(mSearchKeyバーコード) And String.IsNullOrEmpty(mSearchKey支給番号) Then Return String.Empty

        Dim Sql As String

        Sql = "SELECT TOP 1 d.[バーコード],d.[国籍区分],d.[世帯コード],d.[支給番号]," & getSqlSearchDataPersonFields()
        'テーブル指定
        Sql &= " FROM (" & Me.TableAccept("受付処理履歴_給付情報") & " d"
        Sql &= " LEFT JOIN " & Me.TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード] AND d.[代表者番号]=p.[個人番号])"
        Sql &= " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]"

        Sql &= " WHERE d.[種別コード]=" & gSystemMode.ToString
        '条件
        If Not String.IsNullOrEmpty(mSearchKeyバーコード) Then
            Sql &= " AND d.[バーコード]='" & mSearchKeyバーコード.Replace("'", "''") & "'"
        End If
        If Not String.IsNullOrEmpty(mSearchKey支給番号) Then
            Sql &= " AND d.[支給番号]='" & mSearchKey支給番号.Replace("'", "''") & "'"
        End If
        Sql &= " ORDER BY d.[履歴番号]DESC"
        Sql &= ";"

        Return Sql
    End Function

    ''' <summary>
    ''' Person-only version of getSqlSearchFamily with no mode filter; a WHERE clause is added only
    ''' when at least one key is set.
    ''' </summary>
    Private Function getSqlSearchPerson(ByRef isGetData As Boolean) As String
        Dim Sql, work As String

        If isGetData Then
            Sql = "SELECT TOP " & (101).ToString & " " & getSqlSearchDataPersonFields()
        Else
            Sql = "SELECT Count(*)AS[件数]"
        End If
        'テーブル指定
        Sql &= " FROM " & Me.TableRecipient("個人情報") & " p"
        If isGetData Then Sql &= " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]"

        work = Me.getSqlInputPerson("p.")
        If Not String.IsNullOrEmpty(work) Then
            Sql &= " WHERE " & work
        End If

        If isGetData Then
            Sql &= " ORDER BY " & Me.getSqlOrder("p.") & ";"
        Else
            Sql &= ";"
        End If

        Return Sql
    End Function

    '個人番号、国籍区分が入力された場合の履歴情報
    Private Function getSqlSearchPersonHistory() As String
        ' The person history fallback needs both the personal number and the nationality;
        ' otherwise it returns an empty string.
        If mSearchKey個人番号 = Long.MinValue OrElse mSearchKey国籍区分 = Integer.MinValue Then Return String.Empty

        Dim Sql As String

        ' Only the nationality and personal number come back; the other aliases are NULL, so the
        ' chosen target's names stay empty.
        Sql = "SELECT TOP 1 " & getSqlSearchDataPersonFields(True)
        'テーブル指定
        Sql &= " FROM " & Me.TableAccept("受付処理履歴_個人情報") & " p"

        Sql &= " WHERE p.[個人番号]=" & mSearchKey個人番号.ToString
        Sql &= " AND p.[国籍区分]=" & mSearchKey国籍区分.ToString
        Sql &= " ORDER BY p.[履歴番号]DESC"
        Sql &= ";"

        Return Sql
    End Function


    '検索キーからのキーデータ
    Private Function searchKeyDaya(ByRef isFamilyData As Boolean) As String()
        ' Resolves the entered keys to one target row, or returns Nothing after showing a message
        ' or after the user cancels the selection dialog.
        Dim cnt As Long
        Dim Sql As String
        Dim list As ArrayList
        Dim ColCount As Integer
        Dim bufdata() As String
        Dim rcResult As ADODB.Recordset
        Dim isSelectOK As Boolean
        Dim IsShowData As Boolean
        Dim setDataIdx As Integer


        searchKeyDaya = Nothing
        ' The count comes first. Long.MinValue (error already shown) stops here, and 100 or more
        ' matches are refused. A count of 0 switches to the history-table fallback queries.
        cnt = searchKeyDayaCheckCount(isFamilyData)

        If cnt < 0 Then Exit Function
        If cnt >= 100 Then
            Me.ShowErrorMessageCommon("該当する情報が " & (100).ToString & "件以上存在します。" & vbCrLf & "検索条件を確認してください。")
            Exit Function
        End If


        Sql = Nothing
        If cnt > 0 Then
            If isFamilyData Then
                Sql = getSqlSearchFamily(True)
            Else
                Sql = getSqlSearchPerson(True)
            End If
        Else
            If isFamilyData Then
                Sql = getSqlSearchFamilyHistory()
            Else
                Sql = getSqlSearchPersonHistory()
            End If
            If String.IsNullOrEmpty(Sql) Then
                Me.ShowErrorMessageCommon("該当する情報がありません。")
                Exit Function
            End If
        End If

        list = New ArrayList()
        ' Each row array gets one slot per HistorySearchDataIdx member, and every slot starts as
        ' an empty string.
        ColCount = [Enum].GetValues(GetType(HistorySearchDataIdx)).Length

        'SQL発行
        rcResult = Nothing
        isSelectOK = gobjDB.RsSelect(Sql, rcResult, 60)
        If isSelectOK Then
            Try
                While Not rcResult.EOF And isSelectOK
                    ' Second cap at 100 rows; the data query can return 101 rows, so a 101st row
                    ' stops the loop with the same message.
                    If list.Count >= 100 Then
                        Me.ShowErrorMessageCommon("該当する情報が " & (100).ToString & "件以上存在します。" & vbCrLf & "検索条件を確認してください。")
                        isSelectOK = False
                    End If
                    If isSelectOK Then
                        'バッファ作成
                        ReDim bufdata(ColCount - 1)
                        For inx As Integer = 0 To bufdata.Length - 1
                            bufdata(inx) = String.Empty
                        Next

                        If isFamilyData Then
                            bufdata(HistorySearchDataIdx.バーコード) = GetDBString(rcResult.Fields("バーコード").Value)
                            bufdata(HistorySearchDataIdx.世帯コード) = GetDBLong(rcResult.Fields("世帯コード").Value).ToString
                            ' 支給番号 is zero-padded to the barcode's length; a barcode of 8
                            ' characters and 支給番号 123 give "00000123". An empty barcode means no
                            ' padding.
                            bufdata(HistorySearchDataIdx.支給番号) = GetDBLong(rcResult.Fields("支給番号").Value).ToString.PadLeft(bufdata(HistorySearchDataIdx.バーコード).Length, "0"c)
                        End If

                        IsShowData = True
                        ' For a row whose ＤＶフラグ is "1", IsShowPersonDataDV decides whether names,
                        ' birth date and address are filled. Keys and gender are filled either
                        ' way.
                        If GetDBString(rcResult.Fields("ＤＶフラグ").Value) = "1" Then
                            IsShowData = IsShowPersonDataDV
                        End If
                        bufdata(HistorySearchDataIdx.国籍区分) = GetDBInteger(rcResult.Fields("国籍区分").Value).ToString
                        bufdata(HistorySearchDataIdx.個人番号) = GetDBLong(rcResult.Fields("個人番号").Value).ToString
                        bufdata(HistorySearchDataIdx.性別) = GetDBString(rcResult.Fields("性別S").Value)

                        If IsShowData Then
                            bufdata(HistorySearchDataIdx.漢字氏名) = GetDBString(rcResult.Fields("漢字氏名").Value)
                            bufdata(HistorySearchDataIdx.カナ氏名) = GetDBString(rcResult.Fields("カナ氏名").Value)
                            ' The birth date is converted to Japanese-era text with the format
                            ' "gy年M月d日".
                            bufdata(HistorySearchDataIdx.生年月日) = C日付.和暦変換(GetDBDate(rcResult.Fields("生年月日D").Value), "gy年M月d日")
                            bufdata(HistorySearchDataIdx.現住所住所コード) = GetDBString(rcResult.Fields("現住所住所コード").Value)
                        End If

                        list.Add(bufdata)
                    End If

                    rcResult.MoveNext()
                End While
            Catch ex As Exception
                Me.ShowErrorMessageDB("検索中にエラーが発生しました。", ex.Message)
                isSelectOK = False
            Finally
                ' The recordset is closed even when reading a row throws.
                rcResult.Close()
                rcResult = Nothing
            End Try
        Else
            Me.ShowErrorMessageDB("検索中にエラーが発生しました。", gobjDB.エラー内容)
            rcResult = Nothing
        End If

        If isSelectOK Then
            If list.Count < 1 Then
                Me.ShowErrorMessageCommon("該当する情報がありません。")
                isSelectOK = False
            End If
        End If

        If isSelectOK Then
            ' With several rows, the selection dialog is keyed on 支給番号 for households and 個人番号 for
            ' persons. A cancelled dialog returns Nothing, so doSearch ends without a message.
            If list.Count > 1 Then
                If isFamilyData Then
                    setDataIdx = HistorySearchDataIdx.支給番号
                Else
                    setDataIdx = HistorySearchDataIdx.個人番号
                End If

                'データ選択画面
                Dim frmSel As New frm履歴情報検索結果(setDataIdx, list)
                If frmSel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    searchKeyDaya = frmSel.SelectedData
                End If

                If Not frmSel.IsDisposed Then
                    frmSel.Dispose()
                End If
                frmSel = Nothing
            Else
                ' A single row is returned directly without asking.
                searchKeyDaya = DirectCast(list.Item(0), String())
            End If
        End If

        If list IsNot Nothing Then
            list.Clear()
            list = Nothing
        End If
    End Function

    '検索キーからの該当件数確認
    '戻り値：該当件数(Long.MinValue：エラー)
    Private Function searchKeyDayaCheckCount(ByRef isFamilyData As Boolean) As Long
        ' Runs the count form of the same search. An empty recordset counts as 0, and any failure
        ' shows a message and returns Long.MinValue.
        Dim Sql As String
        Dim rcResult As ADODB.Recordset
        Dim isSelectOK As Boolean

        If isFamilyData Then
            Sql = getSqlSearchFamily(False)
        Else
            Sql = getSqlSearchPerson(False)
        End If

        searchKeyDayaCheckCount = 0
        rcResult = Nothing
        'SQL発行
        isSelectOK = gobjDB.RsSelect(Sql, rcResult, 60)
        If isSelectOK Then
            Try
                If Not rcResult.EOF Then
                    searchKeyDayaCheckCount = GetDBLong(rcResult.Fields("件数").Value)
                End If
            Catch ex As Exception
                Me.ShowErrorMessageDB("検索中にエラーが発生しました。", ex.Message)
                isSelectOK = False
            Finally
                rcResult.Close()
                rcResult = Nothing
            End Try
        Else
            Me.ShowErrorMessageDB("検索中にエラーが発生しました。", gobjDB.エラー内容)
            rcResult = Nothing
        End If

        If isSelectOK Then
            Exit Function
        End If

        searchKeyDayaCheckCount = Long.MinValue
    End Function

    '履歴の表示
    Private Function showHistory(ByRef rcHistory As ADODB.Recordset) As Boolean
        'クリア
        clearShowData()

        ' Builds one text column per recordset field, using the field name as the header, so the
        ' grid layout follows whichever history query ran. On any error the grid is emptied and
        ' False is returned.
        showHistory = True

        Try
            Dim colItem As DataGridViewTextBoxColumn
            Dim rowData() As String

            '項目表示
            For colIdx As Integer = 0 To rcHistory.Fields.Count - 1
                colItem = New DataGridViewTextBoxColumn()
                colItem.Name = "colHistory" & colIdx.ToString
                colItem.HeaderText = rcHistory.Fields(colIdx).Name
                colItem.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                dgvHistory.Columns.Add(colItem)
            Next

            '履歴表示
            While Not rcHistory.EOF
                ReDim rowData(rcHistory.Fields.Count - 1)

                For itemIdx As Integer = 0 To rcHistory.Fields.Count - 1
                    rowData(itemIdx) = GetDBString(rcHistory.Fields(itemIdx).Value)
                Next
                dgvHistory.Rows.Add(CType(rowData, Object()))
                rcHistory.MoveNext()
            End While
        Catch ex As Exception
            Me.ShowErrorMessageDB("履歴の表示中にエラーが発生しました。", ex.Message)
            showHistory = False
        End Try


        If Not showHistory Then
            dgvHistory.Rows.Clear()
            dgvHistory.Columns.Clear()
        End If

        ' The Excel button is enabled only when rows exist, whatever the result.
        btnExcel.Enabled = (dgvHistory.RowCount > 0)

        If showHistory Then
            ' An empty history still returns True, so doSearch refills the inputs; the user only
            ' gets a message.
            If dgvHistory.RowCount < 1 Then
                Me.ShowErrorMessageCommon("履歴情報が存在していません。", Text)
            End If
        End If
    End Function

End Class
