Imports GrapeCity.Win.ElTabelle

''' <summary>
''' 項目名登録(多目的)画面。項目種別(項目名の 項目種別コード '00' の行)を選び、その種別の項目名の行を一覧で
''' 追加・変更・削除して登録する。コードと項目名を消した行は登録しない。
''' </summary>
Public Class frm項目名登録
    Inherits frmベース

    ''' <summary>
    ''' Appends the screen name to the title that the base form has already set.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Text &= "　項目名登録"
    End Sub

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm項目名登録))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbo種別 = New System.Windows.Forms.ComboBox()
        Me.elt項目名 = New GrapeCity.Win.ElTabelle.Sheet()
        Me.cmd登録 = New System.Windows.Forms.Button()
        Me.cmd戻る = New System.Windows.Forms.Button()
        CType(Me.elt項目名, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 23)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 91
        Me.Label8.Text = "項目種別"
        '
        'cbo種別
        '
        Me.cbo種別.BackColor = System.Drawing.Color.White
        Me.cbo種別.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo種別.Enabled = False
        Me.cbo種別.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cbo種別.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cbo種別.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cbo種別.Location = New System.Drawing.Point(95, 20)
        Me.cbo種別.Name = "cbo種別"
        Me.cbo種別.Size = New System.Drawing.Size(371, 24)
        Me.cbo種別.TabIndex = 0
        '
        'elt項目名
        '
        Me.elt項目名.Data = CType(resources.GetObject("elt項目名.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt項目名.Location = New System.Drawing.Point(16, 67)
        Me.elt項目名.Name = "elt項目名"
        Me.elt項目名.Size = New System.Drawing.Size(900, 370)
        Me.elt項目名.TabIndex = 1
        '
        'cmd登録
        '
        Me.cmd登録.BackColor = System.Drawing.Color.White
        Me.cmd登録.BackgroundImage = My.Resources.Resources.管理ボタン背景_青074_
        Me.cmd登録.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd登録.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd登録.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd登録.Image = My.Resources.Resources.更新
        Me.cmd登録.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd登録.Location = New System.Drawing.Point(930, 67)
        Me.cmd登録.Name = "cmd登録"
        Me.cmd登録.Size = New System.Drawing.Size(170, 59)
        Me.cmd登録.TabIndex = 2
        Me.cmd登録.Text = "登録"
        Me.cmd登録.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd登録.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.管理ボタン背景_青074_
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd戻る.Location = New System.Drawing.Point(930, 378)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.Size = New System.Drawing.Size(170, 59)
        Me.cmd戻る.TabIndex = 3
        Me.cmd戻る.Text = "戻る"
        Me.cmd戻る.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'frm項目名登録
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.CancelButton = Me.cmd戻る
        Me.ClientSize = New System.Drawing.Size(1116, 453)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cbo種別)
        Me.Controls.Add(Me.cmd戻る)
        Me.Controls.Add(Me.elt項目名)
        Me.Controls.Add(Me.cmd登録)
        Me.MaximizeBox = False
        Me.Name = "frm項目名登録"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.elt項目名, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbo種別 As System.Windows.Forms.ComboBox
    Friend WithEvents elt項目名 As GrapeCity.Win.ElTabelle.Sheet
    Friend WithEvents cmd登録 As System.Windows.Forms.Button
    Friend WithEvents cmd戻る As System.Windows.Forms.Button

    ''' <summary>
    ''' Each value is a grid column index and matches the same position in mFields, so column i is
    ''' shown and saved as field mFields(i).
    ''' </summary>
    Private Enum col
        項目CD = 0
        キー２ = 1
        項目名 = 2
        翻訳２ = 3
        属性１ = 4
        属性２ = 5
        属性３ = 6
    End Enum

    ''' <summary>一覧の列に対応する項目名の列</summary>
    Private ReadOnly mFields() As String = {"キー１", "キー２", "翻訳１", "翻訳２", "属性１", "属性２", "属性３"}

    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The first row's height is saved before the grid is cleared, because clearing can leave the
    ''' sheet with no rows to read it from.
    ''' </summary>
    Private Sub frm項目名登録_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 行の高さを保存
        一覧１行高さ = elt項目名.Rows(0).Height
        Me.一覧クリア(elt項目名, 0, -1)
    End Sub

    ''' <summary>
    ''' The combo stays disabled while it is bound, so the change events raised by binding do not
    ''' load a list. Setting -1 and then 0 forces a real index change, even if binding already left
    ''' index 0 selected, so the first type's rows load.
    ''' </summary>
    Private Sub frm項目名登録_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim strメッセージ As String = ""
        If Me.項目種別表示(strメッセージ) Then
            With cbo種別
                .SelectedIndex = -1
                .Enabled = True
                .SelectedIndex = 0
            End With
            Me.ActiveControl = cbo種別
        Else
            Call メッセージ表示_エラー(strメッセージ, "")
        End If
    End Sub

    ''' <summary>項目種別コード '00' の行(キー１ が種別、翻訳１ が名前)を項目種別のコンボに入れる</summary>
    Private Function 項目種別表示(ByRef strメッセージ As String) As Boolean
        Dim rs As ADODB.Recordset = Nothing
        ' Type codes come back ordered by キー１, so combo index 0 is the lowest code.
        If Not gobjDB.RsSelect("SELECT [キー１],[翻訳１] FROM " & Me.TableAccept("項目名") & " WHERE [項目種別コード]='00' ORDER BY [キー１];", rs, 60) Then
            strメッセージ = メッセージ編集("項目種別名情報の取得でエラーが発生しました。", gobjDB.エラー内容)
            Return False
        End If
        Dim arrList As New ArrayList
        Try
            Do Until rs.EOF
                arrList.Add(New ComboItemAttribute(Me.GetDBString(rs.Fields("翻訳１").Value), Me.GetDBString(rs.Fields("キー１").Value), ChrW(0), 0))
                rs.MoveNext()
            Loop
        Finally
            ' The recordset is closed even if reading a field throws.
            rs.Close()
        End Try
        ' If no type rows exist, the method returns False, the combo stays disabled, and the grid
        ' stays empty.
        If arrList.Count = 0 Then
            strメッセージ = "項目種別名のマスタデータが登録されていません。"
            Return False
        End If
        ' With this binding, SelectedValue returns the type's キー１, which is later used as 項目種別コード
        ' for loading, deleting and inserting.
        cbo種別.DataSource = arrList
        cbo種別.DisplayMember = "Display"
        cbo種別.ValueMember = "Code"
        Return True
    End Function

    Private Sub 項目名設定表示(ByVal str管理区分 As String)
        マウスポインタWait(True)

        'データをクリア
        elt項目名.EditType = EditType.CustomEdit
        cmd登録.Enabled = False
        Me.一覧クリア(elt項目名, 0, -1)

        ' 項目名情報を取得
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        ' The type code is bound to the ? placeholder. On failure the grid stays cleared and
        ' registration stays disabled.
        If Not パラメータ付き実行("SELECT [" & String.Join("],[", mFields) & "] FROM " & Me.TableAccept("項目名") & _
                                  " WHERE [項目種別コード]=? ORDER BY [キー１],[キー２];", rs, strError, str管理区分) Then
            マウスポインタWait(False)
            Call メッセージ表示_エラー(メッセージ編集("項目名情報の取得でエラーが発生しました。", strError), "")
            Exit Sub
        End If

        elt項目名.Redraw = False
        Try
            Do Until rs.EOF
                ' Rows are added one at a time while EditType is still CustomEdit, so
                ' elt項目名_ValueChanged does not append its spare row during the fill.
                elt項目名.MaxRows = elt項目名.MaxRows + 1
                For intCol As Integer = 0 To mFields.Length - 1
                    ' Null fields become strings through GetDBString before they are placed in the
                    ' cells.
                    elt項目名(intCol, elt項目名.MaxRows - 1).Value = Me.GetDBString(rs.Fields(mFields(intCol)).Value)
                Next
                rs.MoveNext()
            Loop
        Finally
            rs.Close()
        End Try

        ' 更新できるのはDB更新可の利用者だけ(最終行は追加用)
        If gobjユーザー.IsＤＢ更新可 Then
            ' Only users allowed to update the database get an editable grid, an enabled 登録
            ' button, and one trailing blank row for new entries. Other users see a read-only
            ' list.
            elt項目名.EditType = EditType.TableEdit
            elt項目名.MaxRows = elt項目名.MaxRows + 1
            cmd登録.Enabled = True
        End If
        elt項目名.Redraw = True

        マウスポインタWait(False)
    End Sub

    ''' <summary>
    ''' Registration runs only after validation passes. On success, the grid is reloaded from the
    ''' database, so it shows what was stored and gets a fresh blank row.
    ''' </summary>
    Private Sub cmd登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd登録.Click
        Dim strメッセージ As String = ""

        '入力チェック
        If Not Me.入力チェック Then Exit Sub

        マウスポインタWait(True)
        Dim blnResult As Boolean = Me.項目名登録(strメッセージ)
        マウスポインタWait(False)

        If Not blnResult Then
            Call メッセージ表示_エラー(strメッセージ, "")
        Else
            Call メッセージ表示_情報(strメッセージ, "")
            Call Me.項目名設定表示(cbo種別.SelectedValue.ToString)
        End If
    End Sub

    ''' <summary>
    ''' 何か入力のある行は 項目CD・キー２・項目名 が必要で、項目CD・キー２ の組は重複できない。誤りのあるセルは色を変える。
    ''' </summary>
    Private Function 入力チェック() As Boolean
        Dim strメッセージ As String = ""
        With elt項目名
            ' All cells are reset to the normal colour first, so warnings left from an earlier
            ' check do not stay.
            .CellRange = New Range(0, 0, .MaxColumns - 1, .MaxRows - 1)
            .CellBackColor = 正常背景色

            Dim bln未入力 As Boolean = False
            Dim lst重複行 As New List(Of Integer)
            For intRow As Integer = 0 To .MaxRows - 1
                ' Rows whose cells are all blank are ignored, including the trailing add row. They
                ' are also not saved.
                If Me.行が空(intRow) Then Continue For
                For Each intCol As Integer In New Integer() {col.項目CD, col.キー２, col.項目名}
                    If elt項目名(intCol, intRow).Text.Trim.Length = 0 Then
                        elt項目名(intCol, intRow).BackColor = 警告背景色
                        bln未入力 = True
                    End If
                Next
                ' Each row is compared only with later rows, so every pair is checked once. Both
                ' rows of a match are marked.
                For intIndex As Integer = intRow + 1 To .MaxRows - 1
                    If Not Me.行が空(intIndex) AndAlso _
                       elt項目名(col.項目CD, intIndex).Text.Trim = elt項目名(col.項目CD, intRow).Text.Trim AndAlso _
                       elt項目名(col.キー２, intIndex).Text.Trim = elt項目名(col.キー２, intRow).Text.Trim Then
                        For Each intDup As Integer In New Integer() {intRow, intIndex}
                            elt項目名(col.項目CD, intDup).BackColor = 警告背景色
                            elt項目名(col.キー２, intDup).BackColor = 警告背景色
                            ' The count is of distinct rows, not of pairs. For example, if rows 1,
                            ' 4 and 6 share the same 項目CD and キー２, row 1 adds 1, 4 and 6, row 4
                            ' adds nothing new, and the count is 3.
                            If Not lst重複行.Contains(intDup) Then lst重複行.Add(intDup)
                        Next
                    End If
                Next
            Next

            ' A missing-value error takes priority over duplicates, so only one message is shown.
            If bln未入力 Then
                strメッセージ = "未入力の欄があるため登録できません。"
            ElseIf lst重複行.Count > 0 Then
                strメッセージ = "項目CDとキー２の同一の組み合わせが" & CStr(lst重複行.Count) & "行設定されているため登録できません。"
            End If
        End With

        If strメッセージ.Length > 0 Then Call メッセージ表示_警告(strメッセージ, "")
        Return strメッセージ.Length = 0
    End Function

    ''' <summary>
    ''' A row counts as empty only if every one of the seven cells is blank after trimming.
    ''' </summary>
    Private Function 行が空(ByVal intRow As Integer) As Boolean
        For intCol As Integer = 0 To mFields.Length - 1
            If elt項目名(intCol, intRow).Text.Trim.Length > 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>選んだ項目種別の行を一覧の内容で置き換える</summary>
    Private Function 項目名登録(ByRef strメッセージ As String) As Boolean
        ' The selected type's stored rows are all deleted and then rebuilt from the grid, inside
        ' one transaction.
        Dim str管理区分 As String = cbo種別.SelectedValue.ToString
        ' There are eight placeholders: the type code, followed by the seven fields in mFields
        ' order.
        Dim strInsert As String = "INSERT INTO " & Me.TableAccept("項目名") & "([項目種別コード],[" & String.Join("],[", mFields) & "]) VALUES(?,?,?,?,?,?,?,?);"
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        ' Each later step runs only while blnExec is still True, so strError keeps the message
        ' from the first step that failed.
        Dim blnExec As Boolean = gobjDB.DbBeginTrans()
        If Not blnExec Then strError = gobjDB.エラー内容
        If blnExec Then
            blnExec = パラメータ付き実行("DELETE FROM " & Me.TableAccept("項目名") & " WHERE [項目種別コード]=?;", rs, strError, str管理区分)
        End If
        For intRow As Integer = 0 To elt項目名.MaxRows - 1
            If Not blnExec Then Exit For
            If Me.行が空(intRow) Then Continue For
            Dim values As New List(Of Object) From {str管理区分}
            For intCol As Integer = 0 To mFields.Length - 1
                Dim strValue As String = elt項目名(intCol, intRow).Text.Trim
                ' Blank cells are passed as Nothing instead of an empty string.
                values.Add(If(strValue.Length = 0, Nothing, strValue))
            Next
            blnExec = パラメータ付き実行(strInsert, rs, strError, values.ToArray)
        Next
        If blnExec Then
            blnExec = gobjDB.DbCommitTrans()
            If Not blnExec Then strError = gobjDB.エラー内容
        End If
        ' A failure at begin, delete, any insert or commit leads to a rollback, so the earlier
        ' rows are not half replaced.
        If Not blnExec Then
            gobjDB.DbRollbackTrans()
            strメッセージ = メッセージ編集("項目名データの登録でエラーが発生しました。", strError)
            Return False
        End If
        strメッセージ = "項目名データを登録しました。"
        Return True
    End Function

    Private Sub cbo種別_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo種別.SelectedIndexChanged
        With cbo種別
            ' The Enabled check ignores the index changes raised while the combo is bound, before
            ' the Shown handler enables it.
            If .Enabled AndAlso .SelectedIndex >= 0 Then
                ' 項目名データを表示
                Call Me.項目名設定表示(.SelectedValue.ToString)
            End If
        End With
    End Sub

    ''' <summary>
    ''' EditType is CustomEdit while a list loads and for read-only users, so only edits made by
    ''' users who may update the database add rows.
    ''' </summary>
    Private Sub elt項目名_ValueChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.ElTabelle.ValueChangedEventArgs) Handles elt項目名.ValueChanged
        ' 最終行に入力したら追加用の行を足す
        If elt項目名.EditType <> EditType.CustomEdit Then
            ' Typing in the last row appends another blank row, so there is always one empty row
            ' available for a new entry.
            If elt項目名.ActivePosition.Row = elt項目名.MaxRows - 1 Then elt項目名.MaxRows = elt項目名.MaxRows + 1
        End If
    End Sub

End Class
