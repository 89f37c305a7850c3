''' <summary>
''' Base form for reception screens: it carries the data access, message, control-reset and colour
''' logic shared by its subclasses, and a global mode value (gSystemMode, 0 or 1) selects the window
''' title, the colour palette and which database columns are written. The constructor reads the
''' reference date, payment SQL fragments and government name from the global DB helper, and those
''' fields then feed CalcAge, IsShowPersonDataDV and the SQL builders. OnShown recolours the whole
''' control tree from the other mode's palette to the current one, then calls the overridable
''' SetModeImage hook. The Format* methods first run an UPDATE and write history only if that
''' succeeded, reporting any failure through the ShowErrorMessage* chain, which logs before showing
''' a box. Lookups such as the person-name font and the image directory are read from the item-name
''' table once and cached in fields, with Nothing meaning "not yet loaded".
''' </summary>
Public Class frm受付系画面ベース
    Protected Const SEARCH_MAX_COUNT As Integer = 100
    Protected Const DEFAULT_TRUE_VALUE As String = "1"
    Protected Const DEFAULT_FALSE_VALUE As String = "0"

    ''' <summary>
    ''' Accept flags use the opposite encoding from the DEFAULT_* pair: here "0" means true and "1"
    ''' means false, so the two pairs must not be mixed when building or reading flag columns.
    ''' </summary>
    Protected Const ACCEPT_TRUE_VALUE As String = "0"
    Protected Const ACCEPT_FALSE_VALUE As String = "1"

    ''' <summary>
    ''' Reference date loaded in the constructor; CalcAge measures ages against it rather than
    ''' against the clock, and it stays the default Date when no database object exists.
    ''' </summary>
    Protected DATE_DATUM As Date = Nothing
    Public GOVERNMENT_NAME As String = String.Empty

    ''' <summary>
    ''' These four are copied from the shared definitions at construction, while SQL_PAY_FIXED and
    ''' SQL_PAY_CHILD below are only filled after gobjDBRelate.SetSqlPay has run.
    ''' </summary>
    Protected SQL_SERVER_NOW As String = Cデータベース関連定義.SQL_SERVER_NOW                 'DBサーバー時刻
    Protected SQL_SERVER_DATE As String = Cデータベース関連定義.SQL_SERVER_DATE               'DBサーバー西暦変換後の日付[yyyyMMdd]
    Protected SQL_PAY_FIXED_FIELD As String = Cデータベース関連定義.SQL_PAY_FIXED_FIELD       '定額対象判定
    Protected SQL_PAY_CHILD_FIELD As String = Cデータベース関連定義.SQL_PAY_CHILD_FIELD       '特例対象判定

    Protected SQL_PAY_FIXED As String                                   '定額対象判定
    Protected SQL_PAY_CHILD As String                                   '特例対象判定

    Protected Const ADD_ITEM_FIELD_COUNT As Integer = 15                '加算対象項目の数
    Protected Const TEXT_PERSON_ATTRIBUTE_DV As String = "ＤＶ"         '加算対象フラグ
    Protected Const TEXT_PERSON_ATTRIBUTE_ADULTWARD As String = "成年被後見人"   '加算対象フラグ

    ''' <summary>
    ''' Nothing means the font lookup has not run yet or failed and will be retried; an empty string
    ''' means it ran and found no row, so no font change is applied.
    ''' </summary>
    Protected FONT_FAMILY_PERSON_NAME As String = Nothing
    ''' <summary>
    ''' Same caching rule as the font field: Nothing triggers a database read in
    ''' SetSaveImageDirectryPath, empty means the setting does not exist.
    ''' </summary>
    Protected SAVE_IMAGE_DIRECTRY_PATH As String = Nothing

    ''' <summary>
    ''' Each palette array holds two colours, index 0 for mode 0 and index 1 for mode 1;
    ''' setModeColor compares a control's current colour with one index and swaps it to the other,
    ''' so both entries of an array must stay distinct from the other arrays' entries or controls
    ''' could be recoloured into the wrong role.
    ''' </summary>
    Private COLOR_FORM_BACK() As Drawing.Color = { _
        Color.FromArgb(&HFFC8E0FF), _
        Color.FromArgb(&HFFFFDFF3)}
    Private COLOR_HEADER_BACK() As Drawing.Color = { _
    Color.FromArgb(&HFF24559D), _
    Color.FromArgb(&HFFE11567)}
    Private COLOR_TITLE_ON_BACK() As Drawing.Color = { _
Color.FromArgb(&HFF97BCF2), _
Color.FromArgb(&HFFFFB5D6)}
    Private COLOR_LIST_SELECT_BACK() As Drawing.Color = { _
Color.FromArgb(&HFFAEEFA9), _
Color.FromArgb(&HFFFFAF51)}
    Private COLOR_SEARCH_INPUT_BACK() As Drawing.Color = { _
Color.FromArgb(&HFF97FFF8), _
Color.FromArgb(&HFFCB9AFF)}
    Private COLOR_SEARCH_BUTTON_FORE() As Drawing.Color = { _
Color.FromArgb(&HFF006666), _
Color.FromArgb(&HFF6633CC)}
    Private COLOR_ACCEPT_BUTTON_FORE() As Drawing.Color = { _
Color.FromArgb(&HFF24559D), _
Color.FromArgb(&HFFC22765)}

    Private COLOR_LUMP_LIST_CELL_BACK() As Drawing.Color = { _
    Color.FromArgb(&HFFCBEEFF), _
    Color.FromArgb(&HFFFFF0E2)}

    Private Const ERROR_MESSAGE_TITLE_DB As String = "データベースエラー"
    Private Const ERROR_MESSAGE_TITLE_INPUT As String = "入力確認"

    ''' <summary>
    ''' True when the running instance is a repayment screen (a subclass of the repayment base
    ''' form), letting shared code branch without a separate flag.
    ''' </summary>
    Protected ReadOnly Property IsFormRepayment() As Boolean
        Get
            Return TypeOf Me Is frm返金系画面ベース
        End Get
    End Property

    ''' <summary>
    ''' Builds the form, sets the icon and title by mode, and pulls database-derived settings; any
    ''' mode other than 0 or 1 falls back to the application's product name as title.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Me.Icon = My.Resources.画面アイコン

        Select Case gSystemMode
            Case 0
                Me.Text = "臨時福祉給付金"
            Case 1
                Me.Text = "子育て世帯臨時特例給付金"
            Case Else
                Me.Text = Application.ProductName
        End Select

        ' When gobjDB is Nothing the database fields keep their defaults, so DATE_DATUM stays the
        ' default Date and GOVERNMENT_NAME stays empty.
        If Not (gobjDB Is Nothing) Then
            ' ■初期化
            DATE_DATUM = gobjDBRelate.GetDateDatum()
            ' SetSqlPay must run before the two reads that follow, because they copy the SQL
            ' fragments it prepares on gobjDBRelate.
            gobjDBRelate.SetSqlPay()
            SQL_PAY_FIXED = gobjDBRelate.SQL_PAY_FIXED
            SQL_PAY_CHILD = gobjDBRelate.SQL_PAY_CHILD
            GOVERNMENT_NAME = gobjDBRelate.GetGovernmentName
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the current user lacks management-update rights and the government
    ''' name matches one specific value; every other combination shows DV person data.
    ''' </summary>
    Protected ReadOnly Property IsShowPersonDataDV() As Boolean
        Get
            If gobjユーザー.Is管理情報更新可 = False AndAlso GOVERNMENT_NAME = "teltevex" Then
                Return False
            End If
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Mode 0 gets the first cell colour; any other mode value, not only 1, gets the second.
    ''' </summary>
    Protected ReadOnly Property LumpListCellBackColor() As System.Drawing.Color
        Get
            If gSystemMode = 0 Then
                Return COLOR_LUMP_LIST_CELL_BACK(0)
            End If
            Return COLOR_LUMP_LIST_CELL_BACK(1)
        End Get
    End Property

    ''' <summary>
    ''' Mode 1 maps new index 1 and old index 0; every other mode maps new 0 and old 1, so the tree
    ''' is always recoloured away from the opposite palette.
    ''' </summary>
    Protected Overrides Sub OnShown(e As EventArgs)
        '画面表示イベントの処理
        Dim intNewSystemMode As Integer = 0
        Dim intOldSystemMode As Integer = 1
        If gSystemMode = 1 Then
            intNewSystemMode = 1
            intOldSystemMode = 0
        End If
        ' Colours must be switched before SetModeImage and before the base OnShown raises Shown,
        ' so subclass handlers see the final palette.
        setModeColor(intNewSystemMode, intOldSystemMode, Me)

        '  ロゴ部分の設定
        Call SetModeImage()

        MyBase.OnShown(e)
    End Sub

    '候補が2件以上の場合に結果検索画面を開こうとする
    '戻り値は選択された結果のPersonIDを返すが、キャンセルされた場合nullを返す。
    Protected Function SearchDataExtract(ByRef strItemData(,) As String) As String
        ' Stays Nothing when the data is Nothing, when it has zero candidates, or when the user
        ' cancels the selection dialog.
        Dim strSelectPersonID As String = Nothing
        If Not (strItemData Is Nothing) Then
            ' Candidates are counted along the second dimension, so strItemData(column, row) is
            ' the layout and (0, 0) is the first row's person ID.
            Dim intSearchCount As Integer = strItemData.GetLength(1)
            Select Case intSearchCount
                Case 1
                    '対象が1件の場合：値をセット
                    strSelectPersonID = strItemData(0, 0)
                Case Is > 1
                    ' With two or more candidates the user picks one in a modal result dialog,
                    ' which hands back the chosen row as a string array in its Tag.
                    Dim frmExtract As frm氏名検索結果表示 = New frm氏名検索結果表示(strItemData, intSearchCount)
                    Dim bolDialogResult As Boolean = frmExtract.ShowDialog(Me) = DialogResult.OK
                    If bolDialogResult Then
                        Dim strRowData() As String = frmExtract.Tag
                        ' Element 0 of the returned row is taken as the person ID, matching the
                        ' (0, row) position used for the single-candidate case.
                        strSelectPersonID = strRowData(0)
                    End If
                    frmExtract.Close()
                    frmExtract.Dispose()
                    frmExtract = Nothing
            End Select
        End If
        Return strSelectPersonID
    End Function

    '===========================================================================
    ' 氏名項目のフォントファミリを設定（アプリケーションごとにフォームで一度しか行わない）
    '   ※隠し機能として、テーブルとしてフォントPが設定された場合 
    Protected Sub SetFontFamilyForPersonName()
        ' Runs the query only while the cached value is Nothing, so after one successful read
        ' (found or not found) later calls do nothing.
        If Me.FONT_FAMILY_PERSON_NAME Is Nothing Then
            If Not (gobjDB Is Nothing) Then
                Dim objRs As ADODB.Recordset = Nothing
                Dim strSQL As String = "SELECT [翻訳２]AS[FontFamily] " & _
                    "FROM " & Me.TableAccept("項目名") & _
                    "WHERE [項目種別コード]='62'" & _
                    " AND [キー1]='1';"
                ' If the select itself fails, the field stays Nothing and the next call will try
                ' again.
                If gobjDB.RsSelect(strSQL, objRs, 60) Then
                    Try
                        If objRs.EOF = False Then
                            '取得できた場合
                            Me.FONT_FAMILY_PERSON_NAME = Me.GetDBString(objRs("FontFamily").Value)
                        Else
                            '全く読み込めなかった場合
                            Me.FONT_FAMILY_PERSON_NAME = String.Empty
                        End If
                    Catch ex As Exception
                        ' Resetting to Nothing on an exception leaves the cache unset so a later
                        ' call can retry the lookup.
                        Me.FONT_FAMILY_PERSON_NAME = Nothing
                    Finally
                        ' The recordset is closed in Finally on every path after a successful
                        ' select, including the exception path.
                        objRs.Close()
                        objRs = Nothing
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces only the family of the column's font; size, style, unit and character set are
    ''' copied from the first base font found.
    ''' </summary>
    Protected Sub SetFontForPersonNameList(ByRef colPersonName As DataGridViewTextBoxColumn)
        '===========================================================================
        ' 氏名項目のフォントファミリを設定
        '   ※フォント種別が設定されている場合にフォントファミリの設定を行う。
        If String.IsNullOrEmpty(Me.FONT_FAMILY_PERSON_NAME) = False Then
            ' Base font is searched in order: column style, the grid's row template, the grid
            ' default style, then the grid's parent control; if all are Nothing the column is left
            ' unchanged.
            Dim fntBase As System.Drawing.Font = colPersonName.DefaultCellStyle.Font
            If fntBase Is Nothing Then
                fntBase = colPersonName.DataGridView.RowTemplate.DefaultCellStyle.Font
            End If
            If fntBase Is Nothing Then
                fntBase = colPersonName.DataGridView.DefaultCellStyle.Font
            End If
            If fntBase Is Nothing Then
                fntBase = colPersonName.DataGridView.Parent.Font
            End If
            If fntBase IsNot Nothing Then
                colPersonName.DefaultCellStyle.Font = New Font(Me.FONT_FAMILY_PERSON_NAME, fntBase.Size, fntBase.Style, fntBase.Unit, fntBase.GdiCharSet)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same family swap for a single control, using the control's own font as the base with no
    ''' fallback chain.
    ''' </summary>
    Protected Sub SetFontForPersonNameText(ByVal cntPersonName As Control)
        '===========================================================================
        ' 氏名項目のフォントファミリを設定
        '   ※フォント種別が設定されている場合にフォントファミリの設定を行う。
        If String.IsNullOrEmpty(Me.FONT_FAMILY_PERSON_NAME) = False Then
            Dim fntBase As System.Drawing.Font = cntPersonName.Font
            cntPersonName.Font = New Font(Me.FONT_FAMILY_PERSON_NAME, fntBase.Size, fntBase.Style, fntBase.Unit, fntBase.GdiCharSet)
        End If
    End Sub
    ''' <summary>
    ''' Recolours one control by type, then recurses into its children, so calling it on the form
    ''' covers the whole tree. Each property changes only when it currently equals the old-mode
    ''' palette entry, which leaves custom colours set in the designer untouched.
    ''' </summary>
    Private Sub setModeColor(ByRef intNew As Integer, ByRef intOld As Integer, ByRef ctlTarget As Control)
        If TypeOf ctlTarget Is Form Then
            ' Example: on a mode 1 screen intOld is 0, so a form whose back colour is
            ' COLOR_FORM_BACK(0) becomes COLOR_FORM_BACK(1); any other back colour is kept.
            If ctlTarget.BackColor.Equals(Me.COLOR_FORM_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_FORM_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is DataGridView Then
            Dim dgv As DataGridView = ctlTarget
            If dgv.BackgroundColor.Equals(Me.COLOR_FORM_BACK(intOld)) Then
                dgv.BackgroundColor = Me.COLOR_FORM_BACK(intNew)
            End If
            If dgv.ColumnHeadersDefaultCellStyle.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                dgv.ColumnHeadersDefaultCellStyle.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If dgv.RowHeadersDefaultCellStyle.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                dgv.RowHeadersDefaultCellStyle.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If dgv.ColumnHeadersDefaultCellStyle.SelectionBackColor.Equals(Me.COLOR_LIST_SELECT_BACK(intOld)) Then
                dgv.ColumnHeadersDefaultCellStyle.SelectionBackColor = Me.COLOR_LIST_SELECT_BACK(intNew)
            End If
            If dgv.RowHeadersDefaultCellStyle.SelectionBackColor.Equals(Me.COLOR_LIST_SELECT_BACK(intOld)) Then
                dgv.RowHeadersDefaultCellStyle.SelectionBackColor = Me.COLOR_LIST_SELECT_BACK(intNew)
            End If
            If dgv.RowsDefaultCellStyle.SelectionBackColor.Equals(Me.COLOR_LIST_SELECT_BACK(intOld)) Then
                dgv.RowsDefaultCellStyle.SelectionBackColor = Me.COLOR_LIST_SELECT_BACK(intNew)
            End If
            If dgv.RowTemplate.DefaultCellStyle.SelectionBackColor.Equals(Me.COLOR_LIST_SELECT_BACK(intOld)) Then
                dgv.RowTemplate.DefaultCellStyle.SelectionBackColor = Me.COLOR_LIST_SELECT_BACK(intNew)
            End If
            If dgv.DefaultCellStyle.SelectionBackColor.Equals(Me.COLOR_LIST_SELECT_BACK(intOld)) Then
                dgv.DefaultCellStyle.SelectionBackColor = Me.COLOR_LIST_SELECT_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is GrapeCity.Win.ElTabelle.Sheet Then
            Dim cpWorkBookSheet As GrapeCity.Win.ElTabelle.Sheet = ctlTarget
            If cpWorkBookSheet.GrayAreaColor.Equals(COLOR_FORM_BACK(intOld)) Then
                cpWorkBookSheet.GrayAreaColor = COLOR_FORM_BACK(intNew)
            End If
            If cpWorkBookSheet.ColumnHeaders.BackColor.Equals(COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.ColumnHeaders.BackColor = COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.ColumnFooters.BackColor.Equals(COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.ColumnFooters.BackColor = COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.RowHeaders.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.RowHeaders.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.RowFooters.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.RowFooters.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.CornerHeaders.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.CornerHeaders.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.CornerFooters.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.CornerFooters.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.LeftFooters.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.LeftFooters.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.TopFooters.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                cpWorkBookSheet.TopFooters.BackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
            If cpWorkBookSheet.HighlightColor.Equals(Me.COLOR_LIST_SELECT_BACK(intOld)) Then
                cpWorkBookSheet.HighlightColor = Me.COLOR_LIST_SELECT_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is Label Then
            ' Labels are tested in the order header, title, form background; only the first
            ' matching role is swapped.
            If ctlTarget.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_HEADER_BACK(intNew)
            ElseIf ctlTarget.BackColor.Equals(Me.COLOR_TITLE_ON_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_TITLE_ON_BACK(intNew)
            ElseIf ctlTarget.BackColor.Equals(Me.COLOR_FORM_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_FORM_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is TextBox OrElse TypeOf ctlTarget Is ComboBox Then
            If ctlTarget.BackColor.Equals(Me.COLOR_SEARCH_INPUT_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_SEARCH_INPUT_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is Panel OrElse TypeOf ctlTarget Is GroupBox Then
            If ctlTarget.BackColor.Equals(Me.COLOR_FORM_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_FORM_BACK(intNew)
            ElseIf ctlTarget.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_HEADER_BACK(intNew)
            ElseIf ctlTarget.BackColor.Equals(Me.COLOR_SEARCH_INPUT_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_SEARCH_INPUT_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is RadioButton OrElse TypeOf ctlTarget Is CheckBox Then
            If ctlTarget.BackColor.Equals(Me.COLOR_FORM_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_FORM_BACK(intNew)
            ElseIf ctlTarget.BackColor.Equals(Me.COLOR_SEARCH_INPUT_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_SEARCH_INPUT_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is Button Then
            ' A button with the header back colour only gets its background swapped; otherwise its
            ' fore colour is checked against the search and accept button palettes.
            If ctlTarget.BackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_HEADER_BACK(intNew)
            Else
                If ctlTarget.ForeColor.Equals(Me.COLOR_SEARCH_BUTTON_FORE(intOld)) Then
                    ctlTarget.ForeColor = Me.COLOR_SEARCH_BUTTON_FORE(intNew)
                ElseIf ctlTarget.ForeColor.Equals(Me.COLOR_ACCEPT_BUTTON_FORE(intOld)) Then
                    ctlTarget.ForeColor = Me.COLOR_ACCEPT_BUTTON_FORE(intNew)
                End If
            End If
        ElseIf TypeOf ctlTarget Is ComboBox OrElse TypeOf ctlTarget Is CheckBox OrElse TypeOf ctlTarget Is RadioButton Then
            If ctlTarget.BackColor.Equals(Me.COLOR_FORM_BACK(intOld)) Then
                ctlTarget.BackColor = Me.COLOR_FORM_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is ProgressBar Then
            With CType(ctlTarget, ProgressBar)
                ' The progress bar's fore colour is treated as a list-selection colour for the
                ' palette swap.
                If ctlTarget.ForeColor.Equals(Me.COLOR_LIST_SELECT_BACK(intOld)) Then
                    ctlTarget.ForeColor = Me.COLOR_LIST_SELECT_BACK(intNew)
                End If
            End With
        ElseIf TypeOf ctlTarget Is MonthCalendar Then
            Dim mcTarget As MonthCalendar = ctlTarget
            If mcTarget.TitleBackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                mcTarget.TitleBackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
        ElseIf TypeOf ctlTarget Is DateTimePicker Then
            Dim dtpTarget As DateTimePicker = ctlTarget
            If dtpTarget.CalendarTitleBackColor.Equals(Me.COLOR_HEADER_BACK(intOld)) Then
                dtpTarget.CalendarTitleBackColor = Me.COLOR_HEADER_BACK(intNew)
            End If
        End If
        ' Recursion covers containers such as panels and group boxes, and also child controls of
        ' any other type that has them.
        For Each ctrl As Control In ctlTarget.Controls
            Me.setModeColor(intNew, intOld, ctrl)
        Next ctrl
    End Sub
    ''' <summary>
    ''' Empty hook called from OnShown after the colours are switched; subclasses override it to set
    ''' mode-specific logo images.
    ''' </summary>
    Protected Overridable Sub SetModeImage()
    End Sub
    '================================================================================
    '保存している添付画像の保存ディレクトリパスを登録する。
    '   ※データベースにもセッティングがあるため、初回のみ照会を行い、
    '   　FindProgressList()またはDispProgressList()のどれかを
    '   　呼び出している間に必ず一度は実行されるようにする。
    Protected Sub SetSaveImageDirectryPath()
        ' Cached like the font family: the query runs only while the path is Nothing, and a failed
        ' select or an exception leaves it Nothing for a retry.
        If Me.SAVE_IMAGE_DIRECTRY_PATH Is Nothing Then
            If Not (gobjDB Is Nothing) Then
                Dim objRs As ADODB.Recordset = Nothing
                Dim strSQL As String = "SELECT [翻訳１]AS[DirectryPath] " & _
                "FROM " & Me.TableAccept("項目名") & _
                "WHERE [項目種別コード]='64'"
                ' The key is the mode plus one, so mode 0 reads the row with key 1 and mode 1
                ' reads the row with key 2.
                strSQL += " AND [キー1]='" & (gSystemMode + 1).ToString & "';"
                If gobjDB.RsSelect(strSQL, objRs, 60) Then
                    Try
                        If objRs.EOF = False Then
                            '取得できた場合
                            ' 区切りをこの環境のものにし、相対パスは実行ファイルのフォルダから
                            Me.SAVE_IMAGE_DIRECTRY_PATH = データ格納先(Me.GetDBString(objRs("DirectryPath").Value).Replace("\"c, IO.Path.DirectorySeparatorChar))
                        Else
                            '全く読み込めなかった場合
                            Me.SAVE_IMAGE_DIRECTRY_PATH = String.Empty
                        End If
                    Catch ex As Exception
                        ' On an exception the path returns to Nothing so a later call repeats the
                        ' lookup instead of using a half-set value.
                        Me.SAVE_IMAGE_DIRECTRY_PATH = Nothing
                    Finally
                        objRs.Close()
                        objRs = Nothing
                    End Try
                End If
            End If
        End If
    End Sub
    '年齢を返す
    Function CalcAge(ByRef datBD As Date) As Integer
        ' Integer.MinValue is returned for a default (unset) birth date, so callers can tell "no
        ' birth date" apart from any real age.
        Dim intAge As Integer = Integer.MinValue
        If datBD <> Nothing Then
            ' Starts from the difference in years and takes one off when the birthday has not yet
            ' come round in the reference year.
            intAge = Me.DATE_DATUM.Year - datBD.Year
            ' Example: with a reference year 40 after the birth year and a reference month earlier
            ' than the birth month, the result is 39; the same month with an earlier day also
            ' gives 39, and a later or equal day gives 40.
            If (Me.DATE_DATUM.Month = datBD.Month And Me.DATE_DATUM.Day < datBD.Day) Or (Me.DATE_DATUM.Month < datBD.Month) Then
                intAge -= 1
            End If
        End If
        Return intAge
    End Function


#Region "コントロール"
    ' =======================================================================
    ' コントロールの初期化()
    ' =======================================================================
    Protected Sub ClearControlOnContainer(ByVal pContainer As Control)
        ' Only the container's direct children are reset; nested containers must be passed in
        ' separately.
        For Each ctlTarget As Control In pContainer.Controls
            ' Matching is on the exact runtime type, so a control of a type not listed here,
            ' including a subclass of a listed type, is skipped.
            Select Case ctlTarget.GetType
                Case GetType(TextBox)
                    ctlTarget.Text = String.Empty
                Case GetType(TextBoxNumber)
                    ctlTarget.Text = String.Empty
                Case GetType(TextBoxKana)
                    ctlTarget.Text = String.Empty
                Case GetType(TextBoxDate)
                    ctlTarget.Text = String.Empty
                Case GetType(Label)
                    ' Labels whose name contains "lblH_" keep their text, so caption labels
                    ' survive a reset while value labels are emptied.
                    If ctlTarget.Name.IndexOf("lblH_") < 0 Then
                        ctlTarget.Text = String.Empty
                    End If
                Case GetType(CheckBox)
                    ' Check boxes and radio buttons that carry a Tag keep their checked state;
                    ' only untagged ones are cleared.
                    If ctlTarget.Tag Is Nothing Then
                        CType(ctlTarget, CheckBox).Checked = False
                    End If
                Case GetType(RadioButton)
                    If ctlTarget.Tag Is Nothing Then
                        CType(ctlTarget, RadioButton).Checked = False
                    End If
                Case GetType(ComboBox)
                    CType(ctlTarget, ComboBox).SelectedIndex = -1
                Case GetType(CheckedListBox)
                    With CType(ctlTarget, CheckedListBox)
                        For intIdx As Integer = 0 To .Items.Count - 1
                            .SetItemCheckState(intIdx, CheckState.Unchecked)
                        Next intIdx
                    End With
                Case GetType(NumericUpDown)
                    With CType(ctlTarget, NumericUpDown)
                        ' Numeric inputs reset to their own Minimum rather than to zero, which
                        ' keeps the value inside the allowed range.
                        .Value = .Minimum
                    End With
            End Select
        Next ctlTarget
    End Sub
    ' =======================================================================
    ' コントロールの初期化()
    ' =======================================================================
    Protected Sub ClearListTable(ByRef pControl As GrapeCity.Win.ElTabelle.Sheet, ByRef intRowCount As Integer)
        ' Existing cell contents are cleared before resizing, and the clear is skipped when the
        ' sheet has no rows so the range is never built with a negative end.
        If pControl.MaxRows > 0 Then
            Dim rngCtrl As New GrapeCity.Win.ElTabelle.Range(0, 0, pControl.MaxColumns - 1, pControl.MaxRows - 1)
            pControl.Clear(rngCtrl, GrapeCity.Win.ElTabelle.DataTransferMode.All)
        End If
        ' After clearing, the row count is set to the requested number, and each row's Tag is set
        ' to Nothing so no record keys linger from the previous list.
        pControl.MaxRows = intRowCount
        For intRow As Integer = 0 To intRowCount - 1
            pControl.Rows(intRow).Tag = Nothing
        Next
    End Sub
    ' =======================================================================
    ' コントロールの初期化()
    ' =======================================================================
    Protected Sub ClearListTable(ByRef pControl As DataGridView, ByRef intRowCount As Integer)

        ' All rows are removed and the requested number of blank rows added back; a count of zero
        ' or less leaves the grid empty.
        If pControl.RowCount > 0 Then
            pControl.Rows.Clear()
        End If

        For intRow As Integer = 0 To intRowCount - 1
            pControl.Rows.Add()
        Next
        pControl.Refresh()
    End Sub
#End Region
    ' =======================================================================
    ' コピーされたコントロールへの処理()
    ' -----------------------------------------------------------------------
    ' 機能      : ラベルプロパティをコピー
    ' =======================================================================
    Protected Sub CopyControlProperty(ByRef pControl As Control, ByRef pLabel As Label)
        '----------------------------------------------------------------
        'ラベルの初期化
        '----------------------------------------------------------------
        With pLabel
            ' The label is laid over the control's position and size with a transparent
            ' background, so it can stand in for the control's displayed value.
            .AutoSize = False
            .ForeColor = Me.ForeColor
            .BackColor = Color.Transparent
            .Font = pControl.Font
            .Location = pControl.Location
            .Size = pControl.Size
            ' Text-type inputs map their horizontal alignment to the vertically centred content
            ' alignment and get a single border like the box they copy.
            If TypeOf pControl Is TextBox OrElse TypeOf pControl Is TextBoxNumber OrElse TypeOf pControl Is TextBoxKana OrElse TypeOf pControl Is TextBoxDate Then
                .BorderStyle = BorderStyle.FixedSingle
                Select Case CType(pControl, TextBox).TextAlign
                    Case HorizontalAlignment.Left
                        .TextAlign = ContentAlignment.MiddleLeft
                    Case HorizontalAlignment.Center
                        .TextAlign = ContentAlignment.MiddleCenter
                    Case HorizontalAlignment.Right
                        .TextAlign = ContentAlignment.MiddleRight
                End Select
            ElseIf TypeOf pControl Is CheckBox OrElse TypeOf pControl Is RadioButton Then
                .BorderStyle = BorderStyle.None
                Dim chkAlign As ContentAlignment
                If TypeOf pControl Is CheckBox Then
                    chkAlign = CType(pControl, CheckBox).CheckAlign
                Else
                    chkAlign = CType(pControl, RadioButton).CheckAlign
                End If
                ' The indent is a quarter of the font size rounded to an integer by the
                ' conversion; example: a 9pt font gives 2.25, stored as 2 pixels, which trims the
                ' area on the side of the check mark.
                Dim intDiff As Integer = pControl.Font.Size * 0.25
                Select Case chkAlign
                    Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter
                        .Left += intDiff
                        .Width -= intDiff
                    Case ContentAlignment.MiddleRight
                        .Width -= intDiff
                    Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                        .Top += intDiff
                        .Height -= intDiff
                    Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                        .Height -= intDiff
                End Select
                ' Check boxes and radio buttons both derive from ButtonBase, so their text
                ' alignment can be copied directly.
                .TextAlign = CType(pControl, ButtonBase).TextAlign
            ElseIf TypeOf pControl Is NumericUpDown Then
                .BorderStyle = BorderStyle.FixedSingle
                Select Case CType(pControl, NumericUpDown).TextAlign
                    Case HorizontalAlignment.Left
                        .TextAlign = ContentAlignment.MiddleLeft
                    Case HorizontalAlignment.Center
                        .TextAlign = ContentAlignment.MiddleCenter
                    Case HorizontalAlignment.Right
                        .TextAlign = ContentAlignment.MiddleRight
                End Select
            End If
        End With

    End Sub

    ' =======================================================================
    '   給付条件と定額情報の項目を初期化する
    ' =======================================================================
    Protected Function FormatPayInfo(ByRef intNationality As Integer, ByRef intFamilyCode As Long) As Boolean
        Return FormatPayInfo(intNationality, intFamilyCode, gSystemMode)
    End Function
    ''' <summary>
    ''' Runs the same reset on two tables in turn, the transfer information table first and then the
    ''' refund account table; each UPDATE is followed by its own history write. The loop stops at
    ''' the first failure, so when the first table fails the second is not touched, and True is
    ''' returned only when both updates and both history writes succeed.
    ''' </summary>
    Protected Function FormatPayInfo(ByRef intNationality As Integer, ByRef intFamilyCode As Long, ByRef intSystemMode As Integer) As Boolean
        Dim bolResult As Boolean = True
        '振込情報(返金口座情報も初期化する)
        For intIdx As Integer = 0 To 1
            Dim strSQL As String
            If intIdx = 0 Then
                strSQL = "UPDATE " & Me.TableAccept("振込情報") & " SET"
            Else
                strSQL = "UPDATE " & Me.TableAccept("返金口座情報") & " SET"
            End If
            strSQL += " [支給方法区分]=NULL,[金融機関区分]=NULL,[金融機関コード]=NULL,[支店コード]=NULL"
            strSQL += ",[口座種類コード]=NULL,[口座番号]=NULL,[口座名義人カナ]=NULL"
            ' Besides nulling every account field, the row is marked with deletion flag '1'.
            strSQL += ",[削除フラグ]='1'"
            strSQL += " WHERE [種別コード]=" & intSystemMode.ToString
            strSQL += " AND [国籍区分]=" & intNationality.ToString
            strSQL += " AND [世帯コード]=" & intFamilyCode.ToString
            strSQL += ";"
            bolResult = gobjDB.DbExecute(strSQL, 60)
            If bolResult = False Then
                Me.ShowErrorMessageDB("振込情報の初期化処理中にエラーが発生しました。", gobjDB.エラー内容)
            End If
            'トリガー
            '履歴書き込み(更新または新規登録)
            If bolResult Then
                ' The first argument is True for the transfer table pass and False for the refund
                ' account pass, which tells the history writer which table was changed.
                bolResult = gobjHistory.BatchTargetSavePayInfo((intIdx = 0), intSystemMode, intNationality, intFamilyCode, HistoryAction.UPDATE)
                If bolResult = False Then
                    Me.ShowErrorMessageDB("振込情報の初期化処理中にエラーが発生しました。", gobjHistory.ErrorMessage)
                End If
            End If
            If bolResult = False Then
                Exit For
            End If
        Next intIdx

        Return bolResult
    End Function
    ' =======================================================================
    '   個人情報の給付辞退フラグに関する項目を初期化する
    ' =======================================================================
    Protected Function FormatPersonDecline(ByRef intNationality As Integer, ByRef intFamilyCode As Long) As Boolean
        Return FormatPersonDecline(intNationality, intFamilyCode, gSystemMode)
    End Function
    Protected Function FormatPersonDecline(ByRef intNationality As Integer, ByRef intFamilyCode As Long, ByRef intSystemMode As Integer) As Boolean
        Dim bolResult As Boolean
        Dim strSQL As String
        strSQL = "UPDATE " & Me.TableRecipient("個人情報")
        strSQL += " SET"
        ' The mode picks which column set is cleared: mode 0 clears the fixed-amount decline and
        ' temporary refund columns, mode 1 the child-rearing decline and refund columns.
        Select Case intSystemMode
            Case 0
                strSQL += " [定額給付辞退フラグ]=NULL,[定額給付辞退日]=NULL"
                strSQL += ",[臨時給付返金フラグ]=NULL,[臨時給付返金日]=NULL"
            Case 1
                strSQL += " [子育て給付辞退フラグ]=NULL,[子育て給付辞退日]=NULL"
                strSQL += ",[子育て給付返金フラグ]=NULL,[子育て給付返金日]=NULL"
        End Select
        strSQL += " WHERE [国籍区分]=" & intNationality.ToString
        strSQL += " AND [世帯コード]=" & intFamilyCode.ToString
        strSQL += ";"
        bolResult = gobjDB.DbExecute(strSQL, 60)
        If bolResult = False Then
            Me.ShowErrorMessageDB("個人情報の辞退部分の初期化処理中にエラーが発生しました。", gobjDB.エラー内容)
        End If
        'トリガー
        '履歴書き込み(更新または新規登録)
        If bolResult Then
            ' The history filter reuses the same household condition without the WHERE keyword, so
            ' the history rows match exactly the persons just updated.
            strSQL = "[国籍区分]=" & intNationality.ToString
            strSQL += " AND [世帯コード]=" & intFamilyCode.ToString
            bolResult = gobjHistory.BatchTargetSavePerson(strSQL, HistoryAction.UPDATE)
            If bolResult = False Then
                Me.ShowErrorMessageDB("個人情報の辞退部分の初期化処理中にエラーが発生しました。", gobjHistory.ErrorMessage)
            End If
        End If

        Return bolResult
    End Function

    ' =======================================================================
    '   給付の項目を初期化する
    ' =======================================================================
    Protected Function FormatProvision(ByRef intNationality As Integer, ByRef intFamilyCode As Long) As Boolean
        Return FormatProvision(intNationality, intFamilyCode, gSystemMode)
    End Function
    ''' <summary>
    ''' Resets the fixed-amount benefit record of one household for the given mode with the shared
    ''' reset list from GetFormatProvisionValueSql, then writes history only if the update
    ''' succeeded.
    ''' </summary>
    Protected Function FormatProvision(ByRef intNationality As Integer, ByRef intFamilyCode As Long, ByRef intSystemMode As Integer) As Boolean
        Dim bolResult As Boolean
        Dim strSQL As String
        strSQL = "UPDATE " & Me.TableAccept("定額給付情報") & " SET "
        strSQL += GetFormatProvisionValueSql()
        strSQL += " WHERE [種別コード]=" & intSystemMode.ToString
        strSQL += " AND [国籍区分]=" & intNationality.ToString
        strSQL += " AND [世帯コード]=" & intFamilyCode.ToString
        strSQL += ";"
        bolResult = gobjDB.DbExecute(strSQL, 60)
        If bolResult = False Then
            Me.ShowErrorMessageDB("給付情報の初期化処理中にエラーが発生しました。", gobjDB.エラー内容)
        End If
        'トリガー
        '履歴書き込み(更新または新規登録)
        If bolResult Then
            bolResult = gobjHistory.BatchTargetSaveProvision(intSystemMode, intNationality, intFamilyCode, HistoryAction.UPDATE)
            If bolResult = False Then
                Me.ShowErrorMessageDB("給付情報の初期化処理中にエラーが発生しました。", gobjHistory.ErrorMessage)
            End If
        End If

        Return bolResult
    End Function

    ' =======================================================================
    '　加算対象項目のコードマスター取得
    ' =======================================================================
    Protected Function GetAddItemCodeMaster() As ArrayList
        Dim result As ArrayList = Nothing
        Dim rsData As ADODB.Recordset
        Dim bolResult As Boolean
        Dim strSQL As String
        strSQL = "SELECT " & _
                    " [キー１]AS[Code]," & _
                    "[翻訳１]AS[Display]," & _
                    "[属性２]AS[Attribute]," & _
                    "(0)AS[Value]"
        strSQL += " FROM " & Me.TableAccept("v項目名_加算対象項目")
        strSQL += " ORDER BY [キー１] ASC;"
        rsData = Nothing
        bolResult = gobjDB.RsSelect(strSQL, rsData, 60)
        If bolResult Then
            '取得成功
            Try
                result = New ArrayList
                Dim strCode As String
                Dim strDisplay As String
                Dim chrAttribute As Char
                Dim intValue As Integer
                Do Until rsData.EOF
                    strCode = Me.GetDBString(rsData("Code").Value)
                    strDisplay = Me.GetDBString(rsData("Display").Value)
                    chrAttribute = Me.GetDBChar(rsData("Attribute").Value)
                    intValue = Me.GetDBInteger(rsData("Value").Value)
                    ' Each entry carries display text, code, the first character of the attribute
                    ' and the value, in the order the constructor takes them.
                    result.Add(New ComboItemAttribute(strDisplay, strCode, chrAttribute, intValue))
                    rsData.MoveNext()
                Loop
            Catch ex As Exception
                Me.ShowErrorMessageDB("加算対象項目の候補取得中にエラーが発生しました。", ex.Message)
                bolResult = False
            Finally
                ' The recordset is closed whether reading succeeded or threw, but only when the
                ' select returned one.
                rsData.Close()
            End Try
        Else
            '取得失敗
            Me.ShowErrorMessageDB("加算対象項目の候補取得中にエラーが発生しました。", gobjDB.エラー内容)
        End If

        rsData = Nothing
        ' A partly filled list is discarded after an exception, so callers see either a complete
        ' list or Nothing.
        If bolResult = False AndAlso result IsNot Nothing Then
            result.Clear()
            result = Nothing
        End If
        Return result
    End Function

    ''' <summary>
    ''' These wrappers pass straight to gobjDBRelate, which decides how database null and empty
    ''' values become defaults.
    ''' </summary>
    Protected Function GetDBChar(ByVal Value As Object) As Char
        Return gobjDBRelate.GetDBChar(Value)
    End Function
    Protected Function GetDBDate(ByVal Value As Object) As Date
        Return gobjDBRelate.GetDBDate(Value)
    End Function
    Protected Function GetDBLong(ByVal Value As Object) As Long
        Return gobjDBRelate.GetDBLong(Value)
    End Function
    Protected Function GetDBInteger(ByVal Value As Object) As Integer
        Return gobjDBRelate.GetDBInteger(Value)
    End Function
    Protected Function GetDBProgressCode(ByVal Value As Object) As ProgressCode
        Return gobjDBRelate.GetDBProgressCode(Value)
    End Function
    Protected Function GetDBString(ByVal Value As Object) As String
        Return gobjDBRelate.GetDBString(Value)
    End Function


    ''' <summary>
    ''' Builds the SET list that returns a benefit record to its initial state: status flag '1' and
    ''' every dated, review, transfer, refund and notice column set to NULL.
    ''' </summary>
    Protected Function GetFormatProvisionValueSql() As String
        Dim strValueSql As String = "[状態フラグ]='1'"
        strValueSql += ",[返戻日]=NULL,[返戻理由]=NULL,[再発送日]=NULL,[受付日]=NULL,[口座情報登録日]=NULL"
        strValueSql += ",[審査日]=NULL,[審査結果]=NULL,[審査日時]=NULL,[不備理由]=NULL,[支給通知書発送日]=NULL"
        strValueSql += ",[振込み予定日]=NULL,[振込み日]=NULL,[振込み結果]=NULL,[振込み障害理由]=NULL"
        strValueSql += ",[給付方法]=NULL,[給付額計]=NULL,[受付場所コード]=NULL,[受付端末]=NULL,[辞退日]=NULL"
        strValueSql += ",[返金日]=NULL,[返金理由]=NULL,[返金依頼書発送日]=NULL,[返金受領書発送日]=NULL,[返金対象登録日]=NULL,[返金口座登録日]=NULL,[返金データ作成日]=NULL"
        strValueSql += ",[勧奨通知送付日]=NULL,[不備通知送付日]=NULL,[申請書転送日]=NULL,[勧奨通知転送日]=NULL"
        strValueSql += ",[申請勧奨不達]=NULL,[組戻し理由]=NULL"
        Return strValueSql
    End Function
    '文字列として渡された日付を西暦変換し、yyyy,yyyyMM,yyyyMMddの何れかに該当する
    '文字列で戻す。
    Protected Function GetSqlDateTextValue(ByRef strDateText As String) As String
        ' Empty or unparsable input returns an empty string, so callers must check the result
        ' before putting it in SQL.
        If String.IsNullOrEmpty(strDateText) = False Then
            Dim datValue As Date = Nothing
            If C日付.TryParse(strDateText, datValue) Then
                '文字列の末尾の文字を確認（月、年、月日）
                Dim chrCheck As Char = strDateText(strDateText.Length - 1)
                Select Case chrCheck
                    Case "年"c
                        Return C日付.西暦変換(datValue, "yyyy")
                    Case "月"c
                        Return C日付.西暦変換(datValue, "yyyyMM")
                    Case Else
                        Return C日付.西暦変換(datValue, "yyyyMMdd")
                End Select
            End If
        End If
        Return String.Empty
    End Function
    Protected Function GetSqlDateValue(ByVal Value As Date) As String
        Return gobjDBRelate.GetSqlDateValue(Value)
    End Function
    Protected Function GetSqlDateValueString(ByVal Value As Date) As String
        Return gobjDBRelate.GetSqlDateValueString(Value)
    End Function
    Protected Function GetSqlFieldCharToDate(ByRef FieldName As String) As String
        Return gobjDBRelate.GetSqlFieldCharToDate(FieldName)
    End Function
    Protected Function GetSqlFieldGetChangesText(ByRef FieldName As String) As String
        Return gobjDBRelate.GetSqlFieldGetChangesText(FieldName)
    End Function
    ''' <summary>
    ''' Builds a quoted LIKE pattern: quotes are doubled, then the wildcard characters %, [, ] and _
    ''' are prefixed with a tab, which becomes the ESCAPE character when any of them was present.
    ''' </summary>
    Protected Function GetSQLOutWild(ByVal strWord As String, ByRef intKind As Integer) As String
        Dim bolEscape As Boolean = False

        If strWord.IndexOf("'"c) >= 0 Then
            strWord = strWord.Replace("'", "''")
        End If
        'エスケープ文字
        If strWord.IndexOf("%"c) >= 0 Then
            strWord = strWord.Replace("%", vbTab & "%")
            bolEscape = True
        End If
        If strWord.IndexOf("["c) >= 0 Then
            strWord = strWord.Replace("[", vbTab & "[")
            bolEscape = True
        End If
        If strWord.IndexOf("]"c) >= 0 Then
            strWord = strWord.Replace("]", vbTab & "]")
            bolEscape = True
        End If
        If strWord.IndexOf("_"c) >= 0 Then
            strWord = strWord.Replace("_", vbTab & "_")
            bolEscape = True
        End If
        ' intKind 0 adds % at the end (prefix match), a positive value adds it at the start
        ' (suffix match), and a negative value wraps both sides (contains).
        If intKind = 0 Then
            strWord &= "%"
        ElseIf intKind > 0 Then
            strWord = "%" & strWord
        Else
            strWord = "%" & strWord & "%"
        End If
        If bolEscape Then
            ' Example: "a_b" with kind 0 becomes 'a<tab>_b%' ESCAPE '<tab>', while "ab" with kind
            ' -1 becomes just '%ab%'.
            strWord = "'" & strWord & "' ESCAPE '" & vbTab & "'"
        Else
            strWord = "'" & strWord & "'"
        End If
        Return strWord
    End Function


    ''' <summary>
    ''' Shorthand that passes an empty table name, letting the helper build the household condition
    ''' without a table prefix.
    ''' </summary>
    Protected Function GetSqlWhereFamilyPerson(ByRef intFamilyCode As Long) As String
        Return GetSqlWhereFamilyPerson(intFamilyCode, String.Empty)
    End Function
    Protected Function GetSqlWhereFamilyPerson(ByRef intFamilyCode As Long, ByRef strTableName As String) As String
        Return gobjDBRelate.GetSqlWhereFamilyPerson(Me.GOVERNMENT_NAME, intFamilyCode, strTableName)
    End Function

    ' =======================================================================
    ' グループ内のラジオボタンのコントロールの値パラメータを取得を返す
    ' ----------------------------------------------------------------------- 
    Protected Function GetRadioSelectValue(ByRef pnlTarget As Panel) As String
        ' Returns the string Tag of the first checked radio button directly in the panel; Nothing
        ' when none is checked or when the checked one has no string Tag.
        Dim result As String = Nothing
        For Each ctlTarget As Control In pnlTarget.Controls
            If TypeOf ctlTarget Is RadioButton Then
                If CType(ctlTarget, RadioButton).Checked Then
                    If ctlTarget.Tag IsNot Nothing AndAlso TypeOf ctlTarget.Tag Is String Then
                        result = CType(ctlTarget.Tag, String)
                        Exit For
                    Else
                        '押す事ができない。
                        Exit For
                    End If
                End If
            End If
        Next
        Return result
    End Function


    Protected Function GetSearchFormatBD(ByRef datValue As Date) As String
        ' A default (unset) date yields an empty string; other dates become a Japanese-era text
        ' via the gy.M.d format.
        If datValue <> Nothing Then
            Return C日付.和暦変換(datValue, "gy.M.d", 1)
        Else
            Return String.Empty
        End If
    End Function


    ''' <summary>
    ''' Decides the progress code to save from each family member's pay amount and decline flag. If
    ''' nobody has a pay amount above zero, the requested code is returned unchanged. If some do and
    ''' all of them declined, the result is the declined code, unless the prompt is shown and the
    ''' user does not answer Yes, which returns None.
    ''' </summary>
    Protected Function GetValueSetProgress(ByRef intNowProgress As ProgressCode, ByRef intSetProgress As ProgressCode, _
                           ByRef intFamilyCount As Integer, _
                           ByRef intPay() As Integer, _
                           ByRef bolDecline() As Boolean, _
                           ByRef isShowMessage As Boolean) As ProgressCode

        '給付額が発生しているか？
        Dim bolExistPayAmount As Boolean = False
        ' Only the first intFamilyCount entries of both arrays are read, so the arrays must hold
        ' at least that many items.
        For i As Integer = 0 To intFamilyCount - 1
            If intPay(i) > 0 Then
                bolExistPayAmount = True
                Exit For
            End If
        Next i
        Dim bolDisplayMessage As Boolean = True
        If bolExistPayAmount Then
            '給付額が発生している
            bolDisplayMessage = False
            ' Example: pays {30, 0, 15} with declines {True, False, True}: both paid members
            ' declined, so the message flag stays False and the declined code is chosen.
            For i As Integer = 0 To intFamilyCount - 1
                If intPay(i) > 0 AndAlso bolDecline(i) = False Then
                    bolDisplayMessage = True
                    Exit For
                End If
            Next i
        End If
        If bolDisplayMessage = False Then
            '全ての給付対象者が辞退している。
            If isShowMessage AndAlso intNowProgress <> ProgressCode.辞退P Then
                '辞退Pへの変更ではないのなら、
                If MessageBox.Show("全ての給付対象者が辞退しています。" & vbNewLine & "登録を行いますか？" _
                                , Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                    Return ProgressCode.None
                End If
            End If
            Return ProgressCode.辞退P
        End If
        Return intSetProgress
    End Function

    ''' <summary>
    ''' Adds the pay of members who have a positive amount and have not declined. Example: pays {30,
    ''' 0, 15} with declines {False, False, True} give 30.
    ''' </summary>
    Protected Function GetValuePaySum(ByRef intFamilyCount As Integer, _
                           ByRef intPay() As Integer, _
                           ByRef bolDecline() As Boolean) As Integer
        Dim result As Integer = 0
        For i As Integer = 0 To intFamilyCount - 1
            If bolDecline(i) = False And intPay(i) > 0 Then
                result += intPay(i)
            End If
        Next i
        Return result
    End Function


    ''' <summary>
    ''' Counts members with a positive pay amount, regardless of their decline flag; with pays {30,
    ''' 0, 15} the result is 2.
    ''' </summary>
    Protected Function GetValueTargetCount(ByRef intFamilyCount As Integer, ByRef intPay() As Integer) As Integer
        Dim result As Integer = 0
        For i As Integer = 0 To intFamilyCount - 1
            If intPay(i) > 0 Then
                result += 1
            End If
        Next i
        Return result
    End Function


    ' =======================================================================
    ' グループ内のラジオボタンを値パラメータに一致するものだけ選択状態にする
    ' ----------------------------------------------------------------------- 
    Protected Sub SetRadioSelectValue(ByRef pnlTarget As Panel, ByRef strValue As String)
        ' Checks the direct-child radio button whose string Tag equals the value and unchecks
        ' every other one, including those without a string Tag; a value matching no Tag leaves
        ' all unchecked.
        Dim ctlTarget As Control
        Dim touchTarget As RadioButton
        For Each ctlTarget In pnlTarget.Controls
            If TypeOf ctlTarget Is RadioButton Then
                touchTarget = CType(ctlTarget, RadioButton)
                If ctlTarget.Tag IsNot Nothing AndAlso TypeOf ctlTarget.Tag Is String Then
                    CType(ctlTarget, RadioButton).Checked = CType(ctlTarget.Tag, String).Equals(strValue)
                Else
                    CType(ctlTarget, RadioButton).Checked = False
                End If
            End If
        Next
    End Sub

    '文字列が設定されている場合にメッセージボックスを表示する。
    Protected Sub ShowErrorMessageCommon(ByRef strMessage As String)
        ' Empty or Nothing messages are ignored, so callers can pass a possibly empty result
        ' without testing it first.
        ShowErrorMessageCommon(strMessage, String.Empty, MessageBoxIcon.Information)
    End Sub
    Protected Sub ShowErrorMessageCommon(ByRef strMessage As String, ByRef strTitle As String)
        ShowErrorMessageCommon(strMessage, strTitle, MessageBoxIcon.Information)
    End Sub
    Protected Sub ShowErrorMessageCommon(ByRef strMessage As String, ByRef strTitle As String, ByRef icoIcon As MessageBoxIcon)
        If String.IsNullOrEmpty(strMessage) = False Then
            MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, icoIcon)
        End If
    End Sub
    '文字列が設定されており、例外オブジェクトが拾われている状態の時に、
    '例外内容をメッセージボックスで表示する。
    Protected Sub ShowErrorMessageDB(ByRef strMessage As String, ByRef strException As String)
        ShowErrorMessageDB(strMessage, strException, Nothing, MessageBoxIcon.Warning)
    End Sub
    Protected Sub ShowErrorMessageDB(ByRef strMessage As String, ByRef strException As String, ByRef strTitle As String)
        ShowErrorMessageDB(strMessage, strException, strTitle, MessageBoxIcon.Warning)
    End Sub
    ''' <summary>
    ''' Title defaulting happens here so the shorter overloads can pass Nothing, before handing off
    ''' to the exception display, which also writes the log.
    ''' </summary>
    Protected Sub ShowErrorMessageDB(ByRef strMessage As String, ByRef strException As String, ByRef strTitle As String, ByRef icoIcon As MessageBoxIcon)
        Dim strMsgTitle As String = strTitle
        If String.IsNullOrEmpty(strMsgTitle) Then
            strMsgTitle = ERROR_MESSAGE_TITLE_DB
        End If
        ShowErrorMessageException(strMessage, strException, strMsgTitle, icoIcon)
    End Sub
    '文字列が設定されており、例外オブジェクトが拾われている状態の時に、
    '例外内容をメッセージボックスで表示する。
    Protected Sub ShowErrorMessageException(ByRef strMessage As String, ByRef strException As String, ByRef strTitle As String)
        ShowErrorMessageException(strMessage, strException, strTitle, MessageBoxIcon.Exclamation)
    End Sub
    ''' <summary>
    ''' Joins message and exception text on two lines when both exist, or uses whichever one is
    ''' present; when both are empty nothing is logged or shown.
    ''' </summary>
    Protected Sub ShowErrorMessageException(ByRef strMessage As String, ByRef strException As String, ByRef strTitle As String, ByRef icoIcon As MessageBoxIcon)
        Dim strCheckMessage As String = Nothing
        If String.IsNullOrEmpty(strMessage) = False AndAlso String.IsNullOrEmpty(strException) = False Then
            strCheckMessage = strMessage & vbNewLine & strException
        ElseIf ((String.IsNullOrEmpty(strMessage) = False)) Then
            strCheckMessage = strMessage
        ElseIf ((String.IsNullOrEmpty(strException) = False)) Then
            strCheckMessage = strException
        End If
        If String.IsNullOrEmpty(strCheckMessage) = False Then
            ' The error is written to the error log before the box is shown, so it is recorded
            ' even if the user leaves the dialog open.
            gobjErrorLog.WriteErrorMessage(strCheckMessage, strTitle)
            MessageBox.Show(strCheckMessage, strTitle, MessageBoxButtons.OK, icoIcon)
        End If
    End Sub
    '入力エラーメッセージ表示
    Protected Sub ShowErrorMessageInput(ByRef strMessage As String)
        If String.IsNullOrEmpty(strMessage) = False Then
            MessageBox.Show(strMessage, ERROR_MESSAGE_TITLE_INPUT, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Protected Sub ShowInformationMessage(ByRef strMessage As String, ByRef strTitle As String)
        If String.IsNullOrEmpty(strMessage) = False Then
            MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Table name builders delegate to gobjDBRelate, which returns the full name used in the SQL
    ''' strings above for the reception, recipient and memo tables.
    ''' </summary>
    Protected Function TableAccept(ByRef TableName As String) As String
        Return gobjDBRelate.TableAccept(TableName)
    End Function
    Protected Function TableRecipient(ByRef TableName As String) As String
        Return gobjDBRelate.TableRecipient(TableName)
    End Function
    Protected Function TableMemo(ByRef TableName As String) As String
        Return gobjDBRelate.TableMemo(TableName)
    End Function

    ''' <summary>
    ''' Column positions of the search result list; KindCount is the number of columns, five, and
    ''' must follow the last column.
    ''' </summary>
    Public Enum SearchListCol
        バーコードC = 0
        漢字氏名C = 1
        生年月日C = 2
        性別C = 3
        支給番号C = 4
        KindCount = 5
    End Enum

End Class
