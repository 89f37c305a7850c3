' Runs a detailed search dialog that finds up to 100 benefit records by person and household
' criteria and hands the matches back to the caller through ResultData and DialogResult. The
' caller may set the Key properties before showing the form; Form_Shown copies those values into
' the input controls. After that, the same properties read the current control contents. Clicking
' search calls doSearch, which works in three steps: doSearchGetSqlCondition builds and validates
' the FROM/WHERE text, doSearchGetDataCount checks the match count, and then the ordered SELECT
' fills mResultData. Only a successful search closes the form with OK.
Imports ADODB

Public Class frm詳細検索
    Inherits frm受付系画面ベース

    '----------------------------------------------------------------------------------------------------
    ' 定数
    '----------------------------------------------------------------------------------------------------
    '''<summary>
    '''文字入力が必要な検索条件に入力する文字数の最小値
    '''</summary>
    Private Const cInputTextLengthMin As Integer = 2


    '----------------------------------------------------------------------------------------------------
    ' 変数
    '----------------------------------------------------------------------------------------------------
    '''<summary>
    '''呼び出し元から渡された値
    '''</summary>
    'バーコード読み込み機能追加
    'Begin
    Private mKey国籍区分 As String = Nothing
    ''' <summary>
    ''' The setters store these fields, and Form_Shown copies each non-empty one into its control
    ''' once. The getters never return them; they read the live controls instead.
    ''' </summary>
    Private mKey個人番号 As String = Nothing
    Private mKey漢字氏名 As String = Nothing
    Private mKeyカナ氏名 As String = Nothing
    Private mKey生年月日 As String = Nothing
    Private mKey現住所住所コード As String = Nothing
    Private mKey世帯コード As String = Nothing
    Private mKey送付番号 As String = Nothing
    Private mKey支給番号 As String = Nothing

    '''<summary>
    '''画面を閉じる時に返す結果
    '''</summary>
    Private mDialogResult As DialogResult


    '===================================================================================================
    ' Key国籍区分 プロパティ（String型、Read-Write）
    ' 説明　　　：「Key国籍区分」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key国籍区分」プロパティ
    ''' </summary>
    Public Property Key国籍区分() As String

        '<GET>
        '-------------------------------------------------
        '   Key国籍区分 の取得（GET）
        '-------------------------------------------------
        Get
            ' Reads the selection from the nationality panel's radio buttons, not mKey国籍区分, so the
            ' value reflects the user's edits after prefill.
            Return GetRadioSelectValue(Me.pnlNationality)
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key国籍区分 の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey国籍区分 = value
        End Set

    End Property


    '===================================================================================================
    ' Key個人番号 プロパティ（String型、Read-Write）
    ' 説明　　　：「Key個人番号」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key個人番号」プロパティ
    ''' </summary>
    Public Property Key個人番号() As String

        '<GET>
        '-------------------------------------------------
        '   Key個人番号 の取得（GET）
        '-------------------------------------------------
        Get
            Return Me.txtPersonNo.Text.Trim
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key個人番号 の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey個人番号 = value
        End Set

    End Property


    '===================================================================================================
    ' Key漢字氏名 プロパティ（String型、Read-Write）
    ' 説明　　　：「Key漢字氏名」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key漢字氏名」プロパティ
    ''' </summary>
    Public Property Key漢字氏名() As String

        '<GET>
        '-------------------------------------------------
        '   Key漢字氏名 の取得（GET）
        '-------------------------------------------------
        Get
            ' Tabs are removed as well as trimmed, so a pasted value containing tab characters
            ' still builds a clean LIKE pattern.
            Return Me.txtPersonName.Text.Replace(vbTab, String.Empty).Trim
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key漢字氏名 の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey漢字氏名 = value
        End Set

    End Property


    '===================================================================================================
    ' Keyカナ氏名 プロパティ（String型、Read-Write）
    ' 説明　　　：「Keyカナ氏名」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Keyカナ氏名」プロパティ
    ''' </summary>
    Public Property Keyカナ氏名() As String

        '<GET>
        '-------------------------------------------------
        '   Keyカナ氏名 の取得（GET）
        '-------------------------------------------------
        Get
            Dim strKana As String
            ' Strips tabs and trims first, so a box holding only whitespace returns an empty
            ' string and adds no kana condition.
            strKana = Me.txtPersonNameKana.Text.Replace(vbTab, String.Empty).Trim
            If Not String.IsNullOrEmpty(strKana) Then
                ' Turns hiragana into katakana and then narrows it to half-width, e.g. "やまだ"
                ' becomes "ﾔﾏﾀﾞ", so the typed text matches the form stored in [カナ氏名].
                strKana = StrConv(strKana, VbStrConv.Katakana Or VbStrConv.Narrow)
            End If
            Return strKana
        End Get

        '<SET>
        '-------------------------------------------------
        '   Keyカナ氏名 の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKeyカナ氏名 = value
        End Set

    End Property


    '===================================================================================================
    ' Key生年月日 プロパティ（String型、Read-Write）
    ' 説明　　　：「Key生年月日」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key生年月日」プロパティ
    ''' </summary>
    Public Property Key生年月日() As String

        '<GET>
        '-------------------------------------------------
        '   Key生年月日 の取得（GET）
        '-------------------------------------------------
        Get
            ' Runs the date box's lost-focus action before reading, so its processing of the text
            ' is applied even when the focus never left the box before the search.
            Me.txtPersonBD.ActionLostFocus()
            Return Me.txtPersonBD.Text.Trim
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key生年月日 の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey生年月日 = value
        End Set

    End Property


    '===================================================================================================
    ' Key現住所住所コード プロパティ（String型、Read-Write）
    ' 説明　　　：「Key現住所住所コード」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key現住所住所コード」プロパティ
    ''' </summary>
    Public Property Key現住所住所コード() As String

        '<GET>
        '-------------------------------------------------
        '   Key現住所住所コード の取得（GET）
        '-------------------------------------------------
        Get
            Return Me.txtAddressCode.Text.Trim
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key現住所住所コード の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey現住所住所コード = value
        End Set

    End Property


    '===================================================================================================
    ' Key世帯コード プロパティ（String型、Read-Write）
    ' 説明　　　：「Key世帯コード」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key世帯コード」プロパティ
    ''' </summary>
    Public Property Key世帯コード() As String

        '<GET>
        '-------------------------------------------------
        '   Key世帯コード の取得（GET）
        '-------------------------------------------------
        Get
            Return Me.txtFamilyCode.Text.Trim
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key世帯コード の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey世帯コード = value
        End Set

    End Property


    '===================================================================================================
    ' Key送付番号 プロパティ（String型、Read-Write）
    ' 説明　　　：「Key送付番号」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key送付番号」プロパティ
    ''' </summary>
    Public Property Key送付番号() As String

        '<GET>
        '-------------------------------------------------
        '   Key送付番号 の取得（GET）
        '-------------------------------------------------
        Get
            Return Me.txtSendDocNo.Text.Trim
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key送付番号 の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey送付番号 = value
        End Set

    End Property


    '===================================================================================================
    ' Key支給番号 プロパティ（String型、Read-Write）
    ' 説明　　　：「Key支給番号」プロパティの定義
    '===================================================================================================

    ''' <summary>
    ''' 「Key支給番号」プロパティ
    ''' </summary>
    Public Property Key支給番号() As String

        '<GET>
        '-------------------------------------------------
        '   Key支給番号 の取得（GET）
        '-------------------------------------------------
        Get
            Return Me.txtProvideNo.Text.Trim
        End Get

        '<SET>
        '-------------------------------------------------
        '   Key支給番号 の設定（SET）
        '-------------------------------------------------
        Set(ByVal value As String)
            mKey支給番号 = value
        End Set

    End Property
    'End
    '''<summary>
    '''検索結果。内容はメソッド doSearch() のヘッダーコメントを参照
    '''</summary>
    Private mResultData(,) As String

    '===================================================================================================
    ' ResultData プロパティ（String(,)型、Read-Only）
    ' 説明　　　：「mResultData」プロパティの定義
    '===================================================================================================

    ''' <summary>
    '''検索結果。内容はメソッド doSearch() のヘッダーコメントを参照
    ''' </summary>
    Public ReadOnly Property ResultData() As String(,)
        Get
            ' Nothing until a search succeeds, and Nothing again after any failed search, because
            ' doSearch erases it on every failure path.
            Return mResultData
        End Get
    End Property


    '----------------------------------------------------------------------------------------------------
    ' メソッド - 画面制御関連
    '----------------------------------------------------------------------------------------------------
    '''<summary>画面動作モードとイメージ設定のマッピング処理</summary>
    Protected Overrides Sub SetModeImage()
        ' MODE_COMMON gets one set of button images; every other mode gets the other set.
        If (gSystemMode = enumSystemMode.MODE_COMMON) Then
            Me.btnPersonBD.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
            Me.btnSearch.BackgroundImage = My.Resources.Resources.臨時画面検索ボタン
            Me.btnCancel.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景

        Else
            Me.btnPersonBD.BackgroundImage = My.Resources.Resources.子育て画面ボタン120_30非選択
            Me.btnSearch.BackgroundImage = My.Resources.Resources.子育て画面検索ボタン
            Me.btnCancel.BackgroundImage = My.Resources.Resources.子育て画面戻るボタン背景

        End If
    End Sub


    '----------------------------------------------------------------------------------------------------
    ' イベントハンドラ
    '----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 「戻る」コマンドボタンをクリックした時に発生するイベント。
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Setting Cancel explicitly means FormClosing hands Cancel to the caller even if an
        ' earlier state was set.
        mDialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' 「検索」コマンドボタンをクリックした時に発生するイベント。
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        ' On failure doSearch has already shown a message, so the form stays open for the user to
        ' correct the input.
        If doSearch() Then
            mDialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


    '<FormClosing>
    ''' <summary>
    ''' フォームを閉じる時に発生するイベント
    ''' </summary>
    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        '受付に情報を渡す為のプロパティ
        Me.DialogResult = mDialogResult
    End Sub


    '<Load>
    ''' <summary>
    ''' 詳細検索画面が最初に表示される時に発生するイベント
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Defaulting to Cancel means closing by any route other than a successful search,
        ' including the window's close box, returns Cancel.
        mDialogResult = Windows.Forms.DialogResult.Cancel
        mResultData = Nothing


        Me.SetFontFamilyForPersonName()
        Me.SetFontForPersonNameText(Me.txtPersonName)
        Me.lblH_PersonName.Height = Me.txtPersonName.Height
        Me.btnPersonBD.SetLink(txtPersonBD)

        '入力部分をクリアする
        Me.ClearControlOnContainer(Me.pnlPerson)
        Me.ClearControlOnContainer(Me.pnlFamily)

        '詳細部分は無効にしておく(起動時の待ち時間の内に処理を終わらせるために、見えないようにしておく)
        Me.UseWaitCursor = True
        ' The form stays disabled under a wait cursor from Load until Shown finishes prefilling,
        ' so the user cannot type while the barcode values are being placed.
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False
    End Sub


    '<Shown>
    ''' <summary>
    ''' 詳細検索画面が表示された時に発生するイベント
    ''' </summary>
    Private Sub Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'バーコード読み込み
        Dim ctl As Control
        ' Checks the first radio button whose string Tag equals the supplied nationality value. If
        ' none matches, the panel is left as ClearControlOnContainer set it.
        If Not String.IsNullOrEmpty(mKey国籍区分) Then
            For Each ctl In pnlNationality.Controls
                ' The Tag must be a non-null String before the comparison, so radio buttons
                ' without a string Tag are skipped rather than causing a cast failure.
                If TypeOf ctl Is RadioButton AndAlso ctl.Tag IsNot Nothing AndAlso TypeOf ctl.Tag Is String AndAlso mKey国籍区分.Equals(CType(ctl.Tag, String)) Then
                    CType(ctl, RadioButton).Checked = True
                    Exit For
                End If
            Next
        End If

        ' Only non-empty keys overwrite a control, so fields the caller did not supply keep the
        ' cleared state from Load.
        If Not String.IsNullOrEmpty(mKey個人番号) Then
            Me.txtPersonNo.Text = mKey個人番号
        End If

        If Not String.IsNullOrEmpty(mKey漢字氏名) Then
            Me.txtPersonName.Text = mKey漢字氏名
        End If

        If Not String.IsNullOrEmpty(mKeyカナ氏名) Then
            Me.txtPersonNameKana.Text = mKeyカナ氏名
        End If

        If Not String.IsNullOrEmpty(mKey生年月日) Then
            Me.txtPersonBD.Text = mKey生年月日
        End If

        If Not String.IsNullOrEmpty(mKey現住所住所コード) Then
            Me.txtAddressCode.Text = mKey現住所住所コード
        End If
        If Not String.IsNullOrEmpty(mKey世帯コード) Then
            Me.txtFamilyCode.Text = mKey世帯コード
        End If
        If Not String.IsNullOrEmpty(mKey送付番号) Then
            Me.txtSendDocNo.Text = mKey送付番号
        End If
        If Not String.IsNullOrEmpty(mKey支給番号) Then
            Me.txtProvideNo.Text = mKey支給番号
        End If

        '詳細部分を有効にする
        Me.Enabled = True
        ' Re-enables the form after the prefill that Form_Load deferred by disabling it.
        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False

    End Sub


    '----------------------------------------------------------------------------------------------------
    ' メソッド - 機能関連
    '----------------------------------------------------------------------------------------------------
    '''<summary>検索処理本体</summary>
    ''' <remarks>
    ''' mResultData(列, 行) に検索結果を設定する
    ''' 列は 0:バーコード、1:漢字氏名、2:生年月日(表示文字列)、3:性別、4:支給番号
    ''' </remarks>
    Private Function doSearch() As Boolean
        Dim strSqlCondition As String
        Dim lngCount As Integer
        Dim ret As Boolean
        Dim objRS As Recordset

        '検索文を生成
        strSqlCondition = doSearchGetSqlCondition()
        ' Nothing means the input was invalid or too sparse; doSearchGetSqlCondition has already
        ' shown the reason.
        If String.IsNullOrEmpty(strSqlCondition) Then
            Return False
        End If

        '検索結果をクリア
        Erase mResultData

        '検索準備中はコントロールを無効にして操作できないようにする
        ret = True
        ' Input is locked during both queries. Every path below reaches the re-enable at the end
        ' because no early return follows this point.
        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False


        '
        ' データ件数を取得
        ' 
        lngCount = doSearchGetDataCount(strSqlCondition)
        ' Integer.MinValue is doSearchGetDataCount's failure marker. It covers database errors,
        ' zero matches and more than 100 matches, and the message for each case has already been
        ' shown.
        If lngCount = Integer.MinValue Then
            ret = False
        ElseIf lngCount < 1 Then
            ShowErrorMessageCommon("該当する情報がありません。", Me.Text)
            ret = False
        End If


        '
        ' データを取得
        ' 
        objRS = Nothing
        If ret Then
            Dim strOrder As String
            Dim strSql As String
            ' The WHERE part is cut out separately because the JOIN's ON clause already names
            ' [世帯コード] and [個人番号]. Testing the whole condition for those two columns would always
            ' match.
            Dim strWhere As String = strSqlCondition.Substring(strSqlCondition.IndexOf(" WHERE "))
            ' The first name or date column that appears in the condition leads the sort, and the
            ' other two follow as tie-breakers. With no such column, birth date leads.
            If strSqlCondition.IndexOf("[カナ氏名]") > 0 Then
                strOrder = "p.[カナ氏名]ASC,p.[漢字氏名]ASC,p.[生年月日]ASC"
            ElseIf strSqlCondition.IndexOf("[漢字氏名]") > 0 Then
                strOrder = "p.[漢字氏名]ASC,p.[カナ氏名]ASC,p.[生年月日]ASC"
            ElseIf strSqlCondition.IndexOf("[生年月日]") > 0 Then
                strOrder = "p.[生年月日]ASC,p.[カナ氏名]ASC,p.[漢字氏名]ASC"
            Else
                strOrder = "p.[生年月日]ASC,p.[漢字氏名]ASC,p.[カナ氏名]ASC"
            End If
            If strSqlCondition.IndexOf("[現住所住所コード]") > 0 Then
                strOrder = "p.[現住所住所コード]ASC," & strOrder
            End If
            ' Each later prefix goes in front, so the columns checked last become the primary sort
            ' keys. For example, with kana name and household code entered, the result is
            ' p.[世帯コード], kana, kanji, birth date, then p.[個人番号].
            If strWhere.IndexOf("[世帯コード]") > 0 Then
                strOrder = "p.[世帯コード]ASC," & strOrder
            End If
            If strWhere.IndexOf("[個人番号]") > 0 Then
                strOrder = "p.[個人番号]ASC," & strOrder
            Else
                ' When person number is not a criterion it is still appended last, which makes
                ' rows with equal names and dates sort in a fixed order.
                strOrder &= ",p.[個人番号]ASC"
            End If
            If strSqlCondition.IndexOf("[送付番号]") > 0 Then
                strOrder = "d.[送付番号]ASC," & strOrder
            End If
            ' Payment number is checked last, so when entered it becomes the first sort key, ahead
            ' even of 送付番号.
            If strSqlCondition.IndexOf("[支給番号]") > 0 Then
                strOrder = "d.[支給番号]ASC," & strOrder
            End If
            strOrder = " ORDER BY " & strOrder
            ' The column aliases 性別S and 生年月日D are the names the reading loop below uses to fetch
            ' the fields, so they must stay in step with it.
            strSql = "SELECT " & _
                        "d.[バーコード]," & _
                        "p.[漢字氏名]," & _
                        "v1.[翻訳１]AS[性別S]," & _
                        Me.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D]," & _
                        "d.[支給番号]"
            strSql &= strSqlCondition
            strSql &= strOrder
            strSql &= ";"
            ' If the query fails, ret becomes False and the reading step is skipped; the result
            ' array was already erased above.
            ret = gobjDB.RsSelect(strSql, objRS, 60)
            If Not ret Then
                ShowErrorMessageDB("検索中にエラーが発生しました。", gobjDB.エラー内容)
                objRS = Nothing
            End If
        End If

        '
        ' データを解析
        ' 
        If ret Then
            Try
                ' The rows are read only if the recordset has at least one row, since the count
                ' can differ from the rows returned.
                ret = Not objRS.EOF
                If Not ret Then
                    ShowErrorMessageCommon("該当する情報がありません。", Me.Text)
                End If
                If ret Then
                    ' Dimensioned from the earlier count: first index is the column (0 to 4),
                    ' second is the row. For example, 3 matches gives mResultData(4, 2).
                    ReDim mResultData(4, lngCount - 1)
                    For i As Integer = 0 To lngCount - 1
                        mResultData(0, i) = GetDBString(objRS.Fields("バーコード").Value)
                        mResultData(1, i) = GetDBString(objRS.Fields("漢字氏名").Value)
                        mResultData(2, i) = Me.GetSearchFormatBD(GetDBDate(objRS.Fields("生年月日D").Value))
                        mResultData(3, i) = GetDBString(objRS.Fields("性別S").Value)
                        ' The payment number is zero-padded to the barcode's length. For example,
                        ' payment number 123 with a 10-character barcode becomes "0000000123".
                        mResultData(4, i) = GetDBLong(objRS.Fields("支給番号").Value).ToString.PadLeft(mResultData(0, i).Length, "0"c)
                        objRS.MoveNext()
                    Next
                End If
            Catch ex As Exception
                ShowErrorMessageDB("検索中にエラーが発生しました。", ex.Message)
                ret = False
            Finally
                ' The recordset is closed in Finally, so it is released both after a normal read
                ' and after an exception in the loop.
                objRS.Close()
                objRS = Nothing
            End Try
        End If

        ' Any failure erases partial results, so the caller never sees a half-filled array through
        ' ResultData.
        If Not ret Then
            Erase mResultData
        End If

        '検索終了後はコントロールを有効に戻す
        Me.Enabled = True
        Me.Cursor = Cursors.Default
        Me.UseWaitCursor = False

        Return ret
    End Function


    '''<summary>
    '''検索にヒットした件数を返す
    '''</summary>
    '''<param name="strSqlCondition">doSearchGetSqlCondition() で生成した WHERE 条件文</param>
    ''' <remarks>
    ''' 処理が成功した場合は 0 以上の数値、失敗した場合は Integer.MinValue を返す
    '''</remarks>
    Private Function doSearchGetDataCount(ByRef strSqlCondition As String) As Integer
        Dim objRS As Recordset
        Dim lngCount As Long
        Dim ret As Boolean
        Dim sqlCn As String
        Dim errMsg As String

        '検索情報を生成
        sqlCn = "SELECT " & _
                    "Count(*)AS[件数]"
        ' Reuses the exact FROM/WHERE text of the main query, so the count covers the same rows
        ' the SELECT returns.
        sqlCn &= strSqlCondition
        sqlCn &= ";"

        '検索文を実行
        objRS = Nothing
        ' A query failure returns the marker at once. The recordset is never opened, so it is not
        ' closed here.
        If Not gobjDB.RsSelect(sqlCn, objRS, 60) Then
            ShowErrorMessageDB("検索準備中にエラーが発生しました。", gobjDB.エラー内容)
            objRS = Nothing
            Return Integer.MinValue
        End If

        'データ件数を取得
        ret = True
        ' Assigning Nothing to a Long gives 0, so an empty count recordset falls into the "no
        ' match" branch below.
        lngCount = Nothing
        Try
            If Not objRS.EOF Then
                lngCount = GetDBLong(objRS.Fields("件数").Value)
            End If
        Catch ex As Exception
            ShowErrorMessageDB("検索準備中にエラーが発生しました。", ex.Message)
            lngCount = Integer.MinValue
        Finally
            objRS.Close()
            objRS = Nothing
        End Try

        'データ件数が検索に適切かを確認
        ret = (lngCount <> Integer.MinValue)
        ' Zero matches and more than 100 matches are both turned into the failure marker after
        ' showing a message. For example, 150 matches makes the user narrow the criteria, while
        ' exactly 100 is accepted.
        If ret Then
            errMsg = Nothing
            If lngCount < 1 Then
                errMsg = "該当する情報がありません。"
            ElseIf lngCount > 100 Then
                errMsg = "該当する情報が " & 100.ToString & "件以上存在します。" & vbCrLf & "検索条件を確認してください。"
            End If
            If Not String.IsNullOrEmpty(errMsg) Then
                ShowErrorMessageCommon(errMsg, Me.Text)
                lngCount = Integer.MinValue
            End If
        End If

        Return lngCount
    End Function


    '''<summary>
    '''現在の画面上の入力をもとに、SQL の SELECT 文の FROM 以降を生成する
    '''</summary>
    '''<returns>生成した SQL。検索条件を何も指定しなかった場合や、不適切な値が指定されていた場合は Nothing を返す</returns>
    Private Function doSearchGetSqlCondition() As String
        Dim strSqlCondition As String

        Dim active As TextBox
        Dim strMsg As String
        Dim isNumber As Boolean
        Dim isEvalAnd As Boolean
        Dim isMustInputCharLength As Boolean
        Dim cntAnyValueChar As Integer

        Dim strValue As String
        Dim lngValue As Long


        ' Joins each benefit record to its representative's person record by household code and
        ' representative number, and left-joins the gender view so a missing gender still keeps
        ' the row.
        strSqlCondition = " FROM (" & _
                        Me.TableAccept("定額給付情報") & " d" & _
                        " INNER JOIN " & _
                        Me.TableRecipient("個人情報") & " p ON d.[世帯コード]=p.[世帯コード] AND d.[代表者番号]=p.[個人番号])" & _
                        " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]"
        ' Every search is limited to records of the current system mode before any user criteria
        ' are added.
        strSqlCondition &= " WHERE d.[種別コード]=" & gSystemMode.ToString

        active = Nothing
        strMsg = Nothing
        isNumber = False
        isMustInputCharLength = False
        cntAnyValueChar = 0
        strValue = Nothing
        lngValue = Long.MinValue
        isEvalAnd = True

        '国籍区分
        strValue = Me.Key国籍区分
        ' isNumber is set whenever any criterion is entered; later it decides whether the input
        ' counts as empty.
        isNumber = Not String.IsNullOrEmpty(strValue)
        If isNumber Then
            strSqlCondition &= " AND p.[国籍区分]=" & strValue
        End If

        '個人番号
        If isEvalAnd Then
            strValue = Me.Key個人番号
            If Not String.IsNullOrEmpty(strValue) Then
                '個人番号からの検索は可とする
                isNumber = True
                ' An exact key such as this one meets the minimum-input rule by itself, no matter
                ' how short it is.
                isMustInputCharLength = True
                '数値に変換できるかどうかを試す
                isEvalAnd = Long.TryParse(strValue, lngValue)
                If isEvalAnd Then
                    ' The parsed number is written back, so input like "0012" is sent as 12, and
                    ' only digits reach the SQL text.
                    strSqlCondition &= " AND p.[個人番号]=" & lngValue.ToString()
                Else
                    strMsg = lblH_PersonNo.Text & "には数字を入力してください。"
                    active = txtPersonNo
                End If
            End If
        End If

        '漢字氏名
        If isEvalAnd Then
            strValue = Me.Key漢字氏名
            If Not String.IsNullOrEmpty(strValue) Then
                isNumber = True
                ' Free-text lengths add up toward cInputTextLengthMin. A one-character kanji name
                ' alone gives 1 and is rejected as too few, while the same name plus a birth year
                ' gives 3 and passes.
                cntAnyValueChar += strValue.Length
                strSqlCondition &= " AND p.[漢字氏名] LIKE " & Me.GetSQLOutWild(strValue, 0)
            End If
        End If

        'カナ氏名
        If isEvalAnd Then
            strValue = Me.Keyカナ氏名
            If Not String.IsNullOrEmpty(strValue) Then
                isNumber = True
                cntAnyValueChar += strValue.Length
                strSqlCondition &= " AND p.[カナ氏名] LIKE " & Me.GetSQLOutWild(strValue, 0)
            End If
        End If

        '生年月日
        If isEvalAnd Then
            strValue = Me.Key生年月日
            If Not String.IsNullOrEmpty(strValue) Then
                isNumber = True
                strValue = Me.GetSqlDateTextValue(strValue)
                isEvalAnd = Not String.IsNullOrEmpty(strValue)
                If isEvalAnd Then
                    ' The length of the converted date decides how much of the 8-character stored
                    ' date must match: year, year and month, or the full date.
                    Select Case strValue.Length
                        Case 4 '西暦年
                            ' Four underscores match any month and day, so a year alone counts as
                            ' 2 toward the minimum and is enough by itself.
                            strSqlCondition &= " AND p.[生年月日] LIKE '" & strValue & "____'"
                            cntAnyValueChar += 2
                        Case 6 '西暦年月
                            strSqlCondition &= " AND p.[生年月日] LIKE '" & strValue & "__'"
                            cntAnyValueChar += 4
                        Case 8 '西暦年月日
                            ' A full date is an exact match and, like the numeric keys, satisfies
                            ' the minimum-input rule without counting characters.
                            strSqlCondition &= " AND p.[生年月日]='" & strValue & "'"
                            isMustInputCharLength = True
                    End Select
                Else
                    strMsg = Me.btnPersonBD.Text & "に日付として使用できない値が入力されています。"
                    active = txtPersonBD
                End If
            End If
        End If

        '現住所住所コード
        If isEvalAnd Then
            strValue = Me.Key現住所住所コード
            If Not String.IsNullOrEmpty(strValue) Then
                isNumber = True
                cntAnyValueChar += strValue.Length
                ' Address code uses GetSQLOutWild mode 1, unlike the names' mode 0, and its length
                ' also counts toward the minimum.
                strSqlCondition &= " AND p.[現住所住所コード] LIKE " & Me.GetSQLOutWild(strValue, 1)
            End If
        End If

        '世帯コード
        If isEvalAnd Then
            strValue = Me.Key世帯コード
            If Not String.IsNullOrEmpty(strValue) Then
                '世帯コードからの検索は可とする
                isNumber = True
                ' Household code parses as a number and is compared exactly, so it also bypasses
                ' the character-count rule.
                isMustInputCharLength = True
                '数値に変換できるかどうかを試す
                isEvalAnd = Long.TryParse(strValue, lngValue)
                If isEvalAnd Then
                    strSqlCondition &= " AND p.[世帯コード]=" & lngValue.ToString()
                Else
                    strMsg = lblH_FamilyCode.Text & "には数字を入力してください。"
                    active = txtFamilyCode
                End If
            End If
        End If

        '送付番号
        If isEvalAnd Then
            strValue = Me.Key送付番号
            If Not String.IsNullOrEmpty(strValue) Then
                '送付番号からの検索は可とする
                isNumber = True
                isMustInputCharLength = True
                '数値に変換できるかどうかを試す
                isEvalAnd = Long.TryParse(strValue, lngValue)
                If isEvalAnd Then
                    ' Both sides are compared as bigint, so leading zeros do not matter. For
                    ' example, input "00123" matches a stored 送付番号 of "000123".
                    strSqlCondition &= " AND CONVERT(bigint,d.[送付番号])=" & lngValue.ToString()
                Else
                    strMsg = lblH_SendDocNo.Text & "には数字を入力してください。"
                    active = txtSendDocNo
                End If
            End If
        End If

        '支給番号
        If isEvalAnd Then
            strValue = Me.Key支給番号
            If Not String.IsNullOrEmpty(strValue) Then
                '支給番号からの検索は可とする
                isNumber = True
                isMustInputCharLength = True
                '数値に変換できるかどうかを試す
                isEvalAnd = Long.TryParse(strValue, lngValue)
                If isEvalAnd Then
                    strSqlCondition &= " AND d.[支給番号]=" & lngValue.ToString()
                Else
                    strMsg = lblH_ProvideNo.Text & "には数字を入力してください。"
                    active = txtProvideNo
                End If
            End If
        End If


        '
        ' 入力の調査
        ' 
        '有効な入力がない場合はエラー
        If isEvalAnd Then
            ' Reached only when every entered value parsed correctly. If nothing at all was
            ' entered, the generic "enter criteria" message is used.
            isEvalAnd = isNumber
            If Not isEvalAnd Then
                strMsg = "検索条件を入力してください。"
            End If
        End If
        '入力文字数制限をする場合の処置
        If isEvalAnd Then
            If Not isMustInputCharLength Then
                ' Without an exact key, the summed free-text characters must reach 2. Nationality
                ' alone adds nothing, so it is rejected as too few.
                isMustInputCharLength = cntAnyValueChar >= cInputTextLengthMin
            End If
            ' Only reached if no parse error occurred, so strMsg here replaces nothing set
            ' earlier.
            isEvalAnd = isMustInputCharLength
            If Not isEvalAnd Then
                strMsg = "検索条件が少なすぎます。"
            End If
        End If


        '
        ' エラーメッセージ表示
        ' 
        If Not isEvalAnd Then
            If Not String.IsNullOrEmpty(strMsg) Then
                ShowErrorMessageInput(strMsg)
            End If
            ' active is set only by parse failures, which highlights the offending box. The
            ' generic count errors select nothing.
            If active IsNot Nothing Then
                active.SelectAll()
            End If
            ' After the first parse error the remaining criteria were skipped, so the message
            ' refers to the first invalid field in screen order.
            Return Nothing
        End If


        ' Returns text that starts with " FROM", which lets the callers prepend either the count
        ' or the column list.
        Return strSqlCondition
    End Function

End Class
