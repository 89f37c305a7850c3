''' <summary>
''' 詳細設定画面。メインメニューが読む機能の設定(v項目名_詳細設定 の キー１ 091・092・093・101 の 属性１、
''' '1' で使う)を一覧で切り替えて登録する。メニューには次に開いたときに反映される。
''' </summary>
Public Class frm詳細設定
    Inherits frmベース

    ''' <summary>
    ''' These keys are pasted into the IN clause. Registration writes back by each row's Tag, so
    ''' only keys loaded from this list are updated.
    ''' </summary>
    Private Const SETTING_KEYS As String = "'091','092','093','101'"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The title is appended to the text set before this line.
        Me.Text &= "　詳細設定"
    End Sub

    Private Sub InitializeComponent()
        Me.dgv詳細設定 = New System.Windows.Forms.DataGridView()
        Me.col設定 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col使用 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmd登録 = New System.Windows.Forms.Button()
        Me.cmd戻る = New System.Windows.Forms.Button()
        CType(Me.dgv詳細設定, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv詳細設定
        '
        Me.dgv詳細設定.AllowUserToAddRows = False
        Me.dgv詳細設定.AllowUserToDeleteRows = False
        Me.dgv詳細設定.AllowUserToResizeRows = False
        Me.dgv詳細設定.BackgroundColor = System.Drawing.Color.White
        Me.dgv詳細設定.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv詳細設定.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col設定, Me.col使用})
        Me.dgv詳細設定.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgv詳細設定.Location = New System.Drawing.Point(16, 20)
        Me.dgv詳細設定.MultiSelect = False
        Me.dgv詳細設定.Name = "dgv詳細設定"
        Me.dgv詳細設定.RowHeadersVisible = False
        Me.dgv詳細設定.RowTemplate.Height = 28
        Me.dgv詳細設定.Size = New System.Drawing.Size(440, 217)
        Me.dgv詳細設定.TabIndex = 0
        '
        'col設定
        '
        Me.col設定.HeaderText = "設定"
        Me.col設定.Name = "col設定"
        Me.col設定.ReadOnly = True
        Me.col設定.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col設定.Width = 340
        '
        'col使用
        '
        Me.col使用.HeaderText = "使用する"
        Me.col使用.Name = "col使用"
        Me.col使用.Width = 80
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
        Me.cmd登録.Location = New System.Drawing.Point(472, 20)
        Me.cmd登録.Name = "cmd登録"
        Me.cmd登録.Size = New System.Drawing.Size(170, 59)
        Me.cmd登録.TabIndex = 1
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
        Me.cmd戻る.Location = New System.Drawing.Point(472, 178)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.Size = New System.Drawing.Size(170, 59)
        Me.cmd戻る.TabIndex = 2
        Me.cmd戻る.Text = "戻る"
        Me.cmd戻る.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'frm詳細設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.CancelButton = Me.cmd戻る
        Me.ClientSize = New System.Drawing.Size(658, 257)
        Me.Controls.Add(Me.dgv詳細設定)
        Me.Controls.Add(Me.cmd登録)
        Me.Controls.Add(Me.cmd戻る)
        Me.MaximizeBox = False
        Me.Name = "frm詳細設定"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dgv詳細設定, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents dgv詳細設定 As System.Windows.Forms.DataGridView
    Friend WithEvents col設定 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col使用 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cmd登録 As System.Windows.Forms.Button
    Friend WithEvents cmd戻る As System.Windows.Forms.Button

    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub frm詳細設定_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.詳細設定表示()
    End Sub

    ''' <summary>設定を一覧に表示する(行の Tag に キー１)</summary>
    Private Sub 詳細設定表示()
        ' Rows are cleared first so that reloading after 登録 does not duplicate them.
        Me.dgv詳細設定.Rows.Clear()
        Dim rs As ADODB.Recordset = Nothing
        If Not gobjDB.RsSelect("SELECT [キー１],[翻訳１],[属性１] FROM " & Me.TableAccept("v項目名_詳細設定") & _
                               " WHERE [キー１] IN (" & SETTING_KEYS & ") ORDER BY [キー１];", rs, 60) Then
            Me.ShowErrorMessageDB("詳細設定の取得中にエラーが発生しました。", gobjDB.エラー内容)
            Exit Sub
        End If
        Try
            Do Until rs.EOF
                ' A row is checked only when 属性１ equals DEFAULT_TRUE_VALUE; any other value,
                ' including empty, shows unchecked.
                Dim intRow As Integer = Me.dgv詳細設定.Rows.Add(Me.GetDBString(rs.Fields("翻訳１").Value), Me.GetDBString(rs.Fields("属性１").Value) = DEFAULT_TRUE_VALUE)
                ' The Tag holds キー１, so 登録 can address each row without relying on its display
                ' text.
                Me.dgv詳細設定.Rows(intRow).Tag = Me.GetDBString(rs.Fields("キー１").Value)
                rs.MoveNext()
            Loop
        Catch ex As Exception
            ' If reading fails midway, the rows already added stay visible.
            Me.ShowErrorMessageDB("詳細設定の取得中にエラーが発生しました。", ex.Message)
        Finally
            rs.Close()
        End Try
        ' 更新できるのはDB更新可の利用者だけ
        Me.col使用.ReadOnly = Not gobjユーザー.IsＤＢ更新可
        Me.cmd登録.Enabled = gobjユーザー.IsＤＢ更新可
    End Sub

    Private Sub cmd登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd登録.Click
        ' EndEdit commits a check box still in edit, so its new value is read below.
        Me.dgv詳細設定.EndEdit()
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        ' All rows are written in one transaction, so one failed row rolls back the whole set.
        Dim blnExec As Boolean = gobjDB.DbBeginTrans()
        If Not blnExec Then strError = gobjDB.エラー内容
        For Each row As DataGridViewRow In Me.dgv詳細設定.Rows
            ' After any failure, the remaining rows are skipped and the loop falls through to the
            ' rollback.
            If Not blnExec Then Exit For
            blnExec = パラメータ付き実行("UPDATE " & Me.TableAccept("項目名") & " SET [属性１]=? WHERE [項目種別コード]='41' AND [キー１]=?;", rs, strError, _
                                         If(CBool(row.Cells(Me.col使用.Index).Value), DEFAULT_TRUE_VALUE, DEFAULT_FALSE_VALUE), CStr(row.Tag))
        Next
        If blnExec Then
            blnExec = gobjDB.DbCommitTrans()
            ' A failed commit is treated like a failed update: the error is shown and nothing is
            ' reported as registered.
            If Not blnExec Then strError = gobjDB.エラー内容
        End If
        If Not blnExec Then
            gobjDB.DbRollbackTrans()
            Me.ShowErrorMessageDB("詳細設定の登録中にエラーが発生しました。", strError)
            Exit Sub
        End If
        Me.ShowInformationMessage("詳細設定を登録しました。" & vbCrLf & "メニューには次に開いたときに反映されます。", Me.Text)
        ' The form reloads from the database so the grid shows what was actually stored.
        Me.詳細設定表示()
    End Sub

End Class
