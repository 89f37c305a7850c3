' Registers reception in bulk for many households at once. Rows reach the grid elt一覧 through
' DoSearch, either from a barcode typed into txtBarcode or, on the form's first activation, from
' the file names in IMGList. cmd更新 validates the accept date, asks for confirmation and then
' writes each row that carries a household code through UpdateDB, one transaction per row. After
' each row is written, an image in ORGFolder whose name matches the row is moved to ACCFolder, or
' the received copies already in ACCFolder are renamed. IMGList, ORGFolder and ACCFolder are
' public fields that Activated and the update loop read, so the caller has to assign them before
' the form is shown.
Public Partial Class frm受付一括更新
#Region " Private 定数 "

#End Region

#Region " Private データ・メンバー "
    '平面処理用データ・メンバー --------------------------------------------------------------------------
    '詰め込みデータ・メンバー ----------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    Public IMGList() As String
    ''' <summary>
    ''' Folder that scanned source images are moved out of. Paths are built by joining it to a file
    ''' name with a backslash.
    ''' </summary>
    Public ORGFolder As String
    ''' <summary>
    ''' Folder that received images are moved into. If either folder is blank, the image step in
    ''' 給付情報更新 is skipped.
    ''' </summary>
    Public ACCFolder As String

#End Region

#Region " フォームロード処理 "
    '----------------------------------------------------------------------------------------------------
    'フォームロード処理
    '----------------------------------------------------------------------------------------------------
    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set to True at the end of Load and cleared after the first image search. Activated fires
    ''' every time the form regains focus, so this flag keeps the search from running more than
    ''' once.
    ''' </summary>
    Dim LoadFlg As Boolean

    Private Sub frm受付一括更新_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        'イメージフォルダ内にイメージがある場合、いきなり更新処理を行う
        If IMGList.Length > 0 And LoadFlg = True Then
            ' And evaluates both operands, so IMGList.Length is read even when LoadFlg is False.
            ' IMGList must therefore be assigned before activation.
            AccBCFromImage()
            ' Cleared after the search so that reactivating the form does not add the same rows
            ' again.
            LoadFlg = False
        End If
    End Sub


    Private Sub frm受付一括更新_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ログイン中の職員に対応する選挙名表示
        Me.SetFontFamilyForPersonName()
        'ログイン中の職員氏名・選挙名に合わせて、一覧のフォントを設定
        Me.SetFontForPersonNameListSheet(elt一覧)

        'ソートクリック関連処理
        AddHandler elt一覧.ColumnHeaders.HeaderClick, AddressOf elt名簿_ColumnHeaders_HeadersClick

        一覧１行高さ = elt一覧.Rows(0).Height
        ' The row height is taken from row 0 just before the grid is cleared. cmd貼り付け_Click
        ' repeats the same reset sequence.
        Me.一覧クリア(elt一覧, 0)
        'タイトル(システム名)設定
        Select Case gSystemMode
            ' A mode of 0 or 1 prefixes a program name to the designer title. Any other value
            ' replaces the title with the product name.
            Case 0
                Me.Text = "臨時福祉給付金 " & Me.Text
            Case 1
                Me.Text = "子育て世帯臨時特例給付金 " & Me.Text
            Case Else
                Me.Text = Application.ProductName
        End Select

        Me.一覧初期状態設定(True)
        ' Column 9 is shrunk to width 1 so it is practically hidden. It still holds the name that
        ' 給付情報更新 compares with image file names.
        elt一覧.Columns(9).Width = 1

        Me.txtBarcode.Text = String.Empty
        ' The accept date defaults to today in Japanese-era format. GetValueAcceptDate parses this
        ' text back into a date.
        Me.txtAcceptDate.Text = C日付.和暦変換(Date.Now, "gy年M月d日")
        ' Set last, because Activated fires after Load and needs the flag to run the image search
        ' once.
        LoadFlg = True
    End Sub

    '状態フラグ＝授受後にするデータリストを作成
    Private Sub 一覧初期状態設定(Optional ByVal bln一覧クリア As Boolean = True)
        ' Resets the list data and disables both buttons. cmd更新 is handed to DoSearch, and cmd全て解除
        ' is re-enabled by elt一覧_Click.
        Me.InitializeListData(elt一覧, bln一覧クリア)
        Me.cmd更新.Enabled = False
        Me.cmd全て解除.Enabled = False
    End Sub


    ''' <summary>
    ''' Compares two numbers, ignoring surrounding blanks and leading zeros, and returns False if
    ''' either is blank. When both parse as Int64 they are compared numerically, so "00123" equals
    ''' "123". Otherwise leading '0' characters are stripped and the strings are compared, so "0A12"
    ''' equals "A12".
    ''' </summary>
    Private Function 個人番号比較(ByVal str個人番号1 As String, ByVal str個人番号2 As String) As Boolean
        Dim blnOK As Boolean = False
        Dim intParse1 As Int64
        Dim intParse2 As Int64
        Dim strTemp1 As String
        Dim strTemp2 As String
        Const PAD_CHAR As Char = "0"c

        str個人番号1 = str個人番号1.Trim
        str個人番号2 = str個人番号2.Trim

        If str個人番号1.Length > 0 AndAlso str個人番号2.Length > 0 Then
            If Int64.TryParse(str個人番号1, intParse1) AndAlso _
                Int64.TryParse(str個人番号2, intParse2) Then
                If intParse1 = intParse2 Then
                    blnOK = True
                End If
            Else
                strTemp1 = str個人番号1.TrimStart(PAD_CHAR)
                strTemp2 = str個人番号2.TrimStart(PAD_CHAR)
                If strTemp1 = strTemp2 Then
                    blnOK = True
                End If
            End If
        End If

        Return blnOK
    End Function

    Private Sub cmd更新_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd更新.Click
        Dim intCount As Integer
        Dim intWaitCount As Integer
        Dim strメッセージ As String
        Dim dateAccept As Date = Me.GetValueAcceptDate

        ' When GetValueAcceptDate returns MinValue it has already warned the user where needed, so
        ' the click simply stops.
        If dateAccept = Date.MinValue Then Exit Sub

        'IDが指定したものか確認
        Me.更新件数カウント(elt一覧, intCount, intWaitCount)

        ' intWaitCount counts rows that will be sent back to the 受付 state. When it is zero, the
        ' question is placed right after the first sentence. When it is nonzero, a warning line is
        ' added and the question moves to the end. StrConv Wide turns the counts into full-width
        ' digits, so 3 becomes "３".
        strメッセージ = "受付一括登録を行います。"
        If intWaitCount <= 0 Then
            strメッセージ &= "よろしいですか？"
        End If
        strメッセージ &= vbCrLf & vbCrLf & _
                      "     登録件数： " & StrConv(intCount.ToString, VbStrConv.Wide) & "件"
        If intWaitCount > 0 Then
            strメッセージ &= vbCrLf & vbCrLf & _
                             "状態が「受付」に差し戻されるものが" & StrConv(intWaitCount.ToString, VbStrConv.Wide) & "件含まれています。"
            strメッセージ &= vbCrLf & Me.cmd更新.Text.Trim & "を実行しますか？"
        End If
        ' If the user cancels, neither the grid nor the database is touched.
        If メッセージ表示_確認(strメッセージ) = False Then Exit Sub

        ' strメッセージ is passed ByRef. On success it is replaced with the completion message.
        If Me.給付情報更新(strメッセージ, dateAccept) Then
            メッセージ表示_情報(strメッセージ)
        Else
            メッセージ表示_警告("受付一括更新中にエラーが発生しました。")
        End If
    End Sub

    ''' <summary>
    ''' Walks every grid row and calls UpdateDB for each row whose column 7 is not empty, stopping
    ''' at the first failure. Each call commits its own transaction, so rows written before a
    ''' failure stay written. The form is disabled and shows a wait cursor while the loop runs. On
    ''' success, the message passed ByRef is replaced for the caller.
    ''' </summary>
    Private Function 給付情報更新(ByRef strメッセージ As String, ByVal wAceptDate As Date) As Boolean
        Dim intRow As Integer
        Dim intCol As Integer
        Dim stB As C選挙人台帳管理.st選挙人台帳
        Const COL_TARGET_FLAG As Integer = 7
        Dim wSheet As String
        Dim wTarget As String
        Dim wExt As String
        Dim wStr() As String
        Dim wResult As Boolean = True

        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        For intRow = 0 To elt一覧.MaxRows - 1
            If elt一覧(COL_TARGET_FLAG, intRow).Text = String.Empty Then
            Else
                ' Column 7 holds the household code and column 10 the kind. Both go through CType,
                ' which throws if the cell text is not numeric.
                wResult = UpdateDB(wAceptDate, CType(elt一覧(COL_TARGET_FLAG, intRow).Text, Int64), CType(elt一覧(10, intRow).Text, Integer))
                ' Images are handled only when both folders are non-blank and IMGList is
                ' non-empty. And evaluates all three conditions, so none of these fields may be
                ' Nothing.
                If ACCFolder.Trim <> String.Empty And ORGFolder.Trim <> String.Empty And IMGList.Length > 0 Then
                    If wResult = True Then
                        wTarget = elt一覧(9, intRow).Text

                        For intCol = 0 To IMGList.GetUpperBound(0)
                            wSheet = String.Empty
                            ' The path is split on both '\' and the platform separator. The last
                            ' piece is the file name.
                            wStr = IMGList(intCol).Split("\"c, IO.Path.DirectorySeparatorChar)
                            If wStr.Length > 0 Then
                                wSheet = wStr(wStr.GetUpperBound(0))
                                ' The last four characters are taken as the extension. For
                                ' example, "C:\scan\0000012345.TIF" gives wExt ".TIF" and wSheet
                                ' "0000012345".
                                wExt = wSheet.Substring(wSheet.Length - 4)
                                wSheet = wSheet.Substring(0, wSheet.Length - 4)
                                If wTarget = wSheet Then
                                    ' If a received image with this name already exists, only the
                                    ' existing received files are renamed (.TIF becomes _1.TIF, or
                                    ' _1.TIF becomes _2.TIF when _1 exists; .JPG likewise); the
                                    ' scanned source image is not moved in that case.
                                    If My.Computer.FileSystem.FileExists(ACCFolder & "\" & wTarget & wExt) Then
                                        If My.Computer.FileSystem.FileExists(ACCFolder & "\" & wTarget & "_1" & wExt) Then
                                            My.Computer.FileSystem.RenameFile(ACCFolder & "\" & wTarget & "_1" & wExt, wTarget & "_2" & wExt)
                                        Else
                                            My.Computer.FileSystem.RenameFile(ACCFolder & "\" & wTarget & wExt, wTarget & "_1" & wExt)
                                        End If
                                    Else
                                        My.Computer.FileSystem.MoveFile(ORGFolder & "\" & wTarget & wExt, ACCFolder & "\" & wTarget & wExt)
                                    End If
                                    ' Only the first matching image for a row is handled.
                                    Exit For 'for文だけを抜ける
                                End If
                            End If
                        Next
                    End If
                End If
            End If
            ' The first failed row ends the loop, and later rows are left unprocessed.
            If wResult = False Then
                Exit For
            End If
        Next
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        If wResult = True Then
            ' The modified flag is cleared only when every processed row succeeded.
            mblnデータ修正 = False
            strメッセージ = "受付一括更新しました。"
        End If
        Return wResult
    End Function

    ''' <summary>
    ''' Clicking the column that is already sorted turns its sort off (SortOrder.None) and resets
    ''' mintソート済列 to -1. Clicking any other column sorts it ascending. Columns 4 and then 1 are
    ''' added as ascending tie-breakers on every click.
    ''' </summary>
    Private Sub elt名簿_ColumnHeaders_HeadersClick(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ClickEventArgs)
        Dim st受付 As GrapeCity.Win.ElTabelle.SortItem
        Dim stID As GrapeCity.Win.ElTabelle.SortItem
        Dim st世帯 As GrapeCity.Win.ElTabelle.SortItem
        Dim stSortItems(2) As GrapeCity.Win.ElTabelle.SortItem

        If e.Column = Me.mintソート済列 Then
            Me.mintソート済列 = -1
            st受付 = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.None)
        Else
            Me.mintソート済列 = e.Column
            st受付 = New GrapeCity.Win.ElTabelle.SortItem(e.Column, False, GrapeCity.Win.ElTabelle.SortOrder.Asc)
        End If
        stID = New GrapeCity.Win.ElTabelle.SortItem(4, False, GrapeCity.Win.ElTabelle.SortOrder.Asc)
        st世帯 = New GrapeCity.Win.ElTabelle.SortItem(1, False, GrapeCity.Win.ElTabelle.SortOrder.Asc)
        stSortItems(0) = st受付
        stSortItems(1) = stID
        stSortItems(2) = st世帯
        Me.elt一覧.Sort(stSortItems)
    End Sub

    Private Sub elt一覧_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles elt一覧.Click
        ' The release button is enabled only when the active row has text in column 1.
        If elt一覧(1, elt一覧.ActivePosition.Row).Text <> String.Empty Then
            Me.cmd全て解除.Enabled = True
        Else
            Me.cmd全て解除.Enabled = False
        End If
    End Sub

    Private Sub elt名簿_ValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles elt一覧.ValueChanged
        Const COL_NUMBER As Integer = 1
        Const COL_STATUS As Integer = 2
        Dim intParse As Int64

        With Me.elt一覧
            ' Tag acts as a reentrancy guard. While a new row is being appended and initialised,
            ' Tag is "1", so ValueChanged events raised during that work are ignored.
            If ((.Tag Is Nothing)) Then
                ' Editing the last row appends a blank row, which keeps a spare input row below
                ' the data.
                If ((.ActivePosition.Row = (.MaxRows - 1))) Then
                    .MaxRows = (.MaxRows + 1)
                    .Tag = "1"
                    'システム設定セルの初期設定
                    Me.一覧行初期設定(elt一覧, .MaxRows - 1)
                    .Tag = Nothing
                End If

                Select Case e.Position.Column
                    Case COL_STATUS
                        ' Any edit to the status column marks the data as modified.
                        mblnデータ修正 = True

                    Case COL_NUMBER
                        With Me.elt一覧(COL_NUMBER, e.Position.Row)
                            If .Text.Trim.Length > 0 Then
                                If Int64.TryParse(.Text.Trim, intParse) Then
                                    ' Numeric input is zero-padded to ten digits, so "123" becomes
                                    ' "0000000123". Other text is left-padded with '0' to ten
                                    ' characters, so "A12" becomes "0000000A12". Longer text keeps
                                    ' its length.
                                    .Value = intParse.ToString("0000000000")
                                Else
                                    .Value = .Text.Trim.PadLeft(10, "0"c)
                                End If
                            End If
                        End With

                End Select
            End If
        End With
    End Sub

    Private Sub cmd貼り付け_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd貼り付け.Click
        Dim message As String = String.Empty
        ' After confirmation, this repeats Load's reset steps and puts focus in the barcode box
        ' ready for the next scan.
        message = "一覧に表示されている内容はクリアされます。よろしいですか？"
        If メッセージ表示_確認(message) = False Then
            Exit Sub
        End If
        一覧１行高さ = elt一覧.Rows(0).Height
        Me.一覧クリア(elt一覧, 0)
        一覧初期状態設定(True)
        elt一覧.Columns(9).Width = 1

        Me.txtBarcode.Text = String.Empty
        Me.txtBarcode.Focus()
    End Sub

    Private Sub cmd全て解除_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd全て解除.Click
        If elt一覧(1, elt一覧.ActivePosition.Row).Text <> String.Empty Then
            ' If column 7 holds a household code, the stored data for that code and kind is
            ' removed first. Columns 1 to 9 are then blanked and recoloured, while column 10 keeps
            ' its text.
            If String.IsNullOrEmpty(elt一覧(7, elt一覧.ActivePosition.Row).Text) = False Then
                Me.RemoveListDataInfo(CType(elt一覧(7, elt一覧.ActivePosition.Row).Text, Int64), CType(elt一覧(10, elt一覧.ActivePosition.Row).Text, Integer))
            End If

            With Me.elt一覧
                .CellRange = New GrapeCity.Win.ElTabelle.Range(1, elt一覧.ActivePosition.Row, 9, elt一覧.ActivePosition.Row)
                .CellText = String.Empty
                .CellBackColor = LumpListCellBackColor
            End With
        End If
    End Sub

    Private Sub txtBarcode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress
        Dim key As Char = e.KeyChar

        Select Case key
            ' Enter runs the same search as a scanned barcode. Other keys reach the TextBox
            ' unchanged because e.Handled is never set.
            Case ControlChars.Cr

                Me.DoSearch(txtBarcode, elt一覧, cmd更新)

            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Writes one household's reception: an UPDATE plus a history entry, then a commit. Any failure
    ''' shows an error and rolls back. It returns False before any transaction begins if no list
    ''' data exists for this household and kind.
    ''' </summary>
    Private Function UpdateDB(ByRef datAccept As Date, ByRef lngFamily As Long, ByRef intKind As Integer) As Boolean
        Dim st情報 As frm受付一括系ベース.DataInfo
        Dim blnOK As Boolean
        Dim enumProgress As ProgressCode
        Dim strSQL As String

        st情報 = Me.GetListDataInfo(lngFamily, intKind)
        If st情報 Is Nothing Then Return False

        ' If the transaction cannot begin, blnOK stays False and control falls through to the
        ' rollback.
        blnOK = gobjDB.DbBeginTrans
        If blnOK = False Then
            メッセージ表示_エラー("登録準備中にエラーが発生しました。" & gobjDB.エラー内容)
        End If

        If blnOK Then
            ' 基本情報
            strSQL = "UPDATE " & Me.TableAccept("定額給付情報")
            ' When GetValueProgress returns None, the status goes back to the stored 進捗状況I and the
            ' date, place and terminal columns are left alone. Otherwise the new status is written
            ' together with the accept date, place code and terminal name. Single quotes in text
            ' values are doubled.
            enumProgress = Me.GetValueProgress(ProgressCode.受付P, st情報)
            If enumProgress = ProgressCode.None Then
                strSQL &= " SET [状態フラグ]=" & CInt(st情報.進捗状況I).ToString
            Else
                strSQL &= " SET [状態フラグ]=" & CInt(enumProgress).ToString
                strSQL &= ",[受付日]=" & CDB.To日付型(datAccept)
                strSQL &= ",[受付場所コード]='" & Replace(g受付場所コード, "'", "''") & "'"
                strSQL &= ",[受付端末]='" & gobjIni情報.端末名称.Replace("'", "''") & "'"
            End If
            ' The amount total and household count are rewritten only when 給付額I is present.
            If st情報.給付額I IsNot Nothing Then
                strSQL &= ",[給付額計]=" & Me.GetValuePaySum(st情報.世帯人数I, st情報.給付額I, st情報.給付辞退B).ToString()
                strSQL &= ",[世帯人数]=" & Me.GetValueTargetCount(st情報.世帯人数I, st情報.給付額I).ToString()
            End If
            ' The row is matched by system mode, kind and household code, each concatenated as a
            ' number.
            strSQL &= " WHERE [種別コード]=" & gSystemMode.ToString
            strSQL &= " AND [国籍区分]=" & intKind.ToString
            strSQL &= " AND [世帯コード]=" & lngFamily.ToString
            strSQL &= ";"
            blnOK = gobjDB.DbExecute(strSQL, 60)
            If blnOK = False Then
                メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjDB.エラー内容)
            Else
                ' The history entry is inserted only after the UPDATE succeeds. If it fails, the
                ' rollback below still runs.
                blnOK = gobjHistory.InsertHistoryProvision(gSystemMode, intKind, lngFamily, HistoryAction.UPDATE)
                If blnOK = False Then
                    メッセージ表示_エラー("登録中にエラーが発生しました。" & gobjHistory.ErrorMessage)
                End If
            End If
        End If

        If blnOK Then
            blnOK = gobjDB.DbCommitTrans
            If blnOK = False Then
                メッセージ表示_エラー("登録処理中にエラーが発生しました。" & gobjDB.エラー内容)
            End If
        End If

        If blnOK = False Then
            ' The rollback runs for every failure, including a begin that failed.
            gobjDB.DbRollbackTrans()
        End If

        Return blnOK
    End Function
    ''' <summary>
    ''' 受付日取得
    ''' </summary>
    ''' <returns>Date　受付日</returns>
    Private Function GetValueAcceptDate() As Date
        ' A hidden date box returns MinValue with no message, and cmd更新_Click treats that as an
        ' abort.
        If txtAcceptDate.Visible = False Then
            Return Date.MinValue
        End If

        Dim datOK As Date
        Dim strInput As String = txtAcceptDate.Text.Trim
        ' Each failed check (empty, unparsable, or earlier than DATE_DATUM) shows a warning,
        ' selects the box and returns MinValue.
        If strInput.Length < 1 Then
            メッセージ表示_警告(lblH_AcceptDate.Text & "を入力してください。")
            txtAcceptDate.Select()
            Return Date.MinValue
        End If

        datOK = Date.MinValue
        If C日付.TryParse(strInput, datOK) = False Then
            メッセージ表示_警告("日付として使用できない形式の" & lblH_AcceptDate.Text & "が入力されています。")
            txtAcceptDate.Select()
            Return Date.MinValue
        End If

        '最小受付日チェック
        If datOK < DATE_DATUM Then
            メッセージ表示_警告(C日付.和暦変換(DATE_DATUM, "gy年M月d日") & "より前の" & lblH_AcceptDate.Text & "は登録できません。")
            txtAcceptDate.Select()
            Return Date.MinValue
        End If

        Return datOK
    End Function
    Private Sub btnAcceptDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAcceptDate.Click
        MyBase.OnClick(e)

        Dim datOK As Date
        Dim dlgCalendar As frmカレンダー
        Dim strInput As String

        If txtAcceptDate Is Nothing Then
            Exit Sub
        End If
        strInput = txtAcceptDate.Text.Trim
        datOK = Date.Now
        dlgCalendar = New frmカレンダー()
        ' The calendar is preset only when the current text parses as a date. If the dialog is
        ' cancelled, the text is kept.
        If C日付.TryParse(strInput, datOK) Then
            dlgCalendar.選択日付 = datOK
        End If
        If dlgCalendar.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcceptDate.Text = C日付.和暦変換(dlgCalendar.選択日付, "gy年M月d日")
        End If
        dlgCalendar.Dispose()
        dlgCalendar = Nothing
    End Sub

    ''' <summary>
    ''' Feeds every file name in IMGList into txtBarcode, with its last four characters removed, and
    ''' runs DoSearch exactly as Enter would. For example, "...\0000012345.TIF" is searched as
    ''' "0000012345".
    ''' </summary>
    Private Sub AccBCFromImage()
        Dim stValue() As String
        Dim strValue As String
        For i As Integer = 0 To IMGList.GetUpperBound(0)
            strValue = String.Empty
            stValue = IMGList(i).Split("\"c, IO.Path.DirectorySeparatorChar)
            If stValue.Length > 0 Then
                strValue = stValue(stValue.GetUpperBound(0))
                strValue = strValue.Substring(0, strValue.Length - 4)
                Me.txtBarcode.Text = strValue
                Me.DoSearch(txtBarcode, elt一覧, cmd更新)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True for the five progress codes None, 受付P, 給付P, 不支給P and ChngP, and False for any
    ''' other code.
    ''' </summary>
    Protected Overrides Function IsTargetProgress(ByRef intProgress As ProgressCode) As Boolean
        Select Case intProgress
            Case ProgressCode.None,
                 ProgressCode.受付P,
                 ProgressCode.給付P,
                 ProgressCode.不支給P,
                 ProgressCode.ChngP
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' 目的：システムモードによりボタンイメージ切り替え
    ''' </summary>
    Protected Overrides Sub SetModeImage()
        ' A mode of 0 uses the 臨時 button images. Any other mode value uses the 子育て images.
        If gSystemMode = 0 Then '臨時福祉給付金用
            Me.btnAcceptDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
            Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd更新.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd貼り付け.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.cmd全て解除.BackgroundImage = My.Resources.臨時画面戻るボタン背景
            Me.btnAcceptDate.BackgroundImage = My.Resources.臨時画面ボタン120_30非選択
        Else '子育て世帯用
            Me.btnAcceptDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
            Me.cmd戻る.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd更新.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd貼り付け.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.cmd全て解除.BackgroundImage = My.Resources.子育て画面戻るボタン背景
            Me.btnAcceptDate.BackgroundImage = My.Resources.子育て画面ボタン120_30非選択
        End If
    End Sub
#End Region

End Class
