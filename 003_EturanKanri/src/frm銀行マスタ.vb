''' <summary>
''' 銀行マスタ画面。銀行マスタ(金融機関・支店の名称)を銀行コードで一覧にし、入力欄で追加・変更・削除する。
''' 一覧の行を選ぶと入力欄に写る。
''' </summary>
Public Class frm銀行マスタ
    Inherits frmベース

    ''' <summary>
    ''' Caps the rows listed. With an empty or non-numeric key, only the first 1000 rows in
    ''' bank/branch order appear.
    ''' </summary>
    Private Const LIST_MAX_COUNT As Integer = 1000

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Text &= "　銀行マスタ"
        ' The column order matches the SELECT order, because CellClick reads cells by index 0 to
        ' 3.
        Dim strHeader() As String = {"銀行コード", "銀行名", "支店コード", "支店名"}
        Dim intWidth() As Integer = {90, 110, 90, 110}
        For intCol As Integer = 0 To strHeader.Length - 1
            Dim col As New DataGridViewTextBoxColumn
            col.HeaderText = strHeader(intCol)
            col.Width = intWidth(intCol)
            ' Sorting is off, so the grid keeps the query's ORDER BY.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Me.dgvList.Columns.Add(col)
        Next
    End Sub

    Private Sub InitializeComponent()
        Me.lblH_Key = New EturanKanri.LabelNoClear()
        Me.txtKey = New EturanKanri.TextBoxNumber()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.dgvList = New System.Windows.Forms.DataGridView()
        Me.lblH_銀行コード = New EturanKanri.LabelNoClear()
        Me.txt銀行コード = New EturanKanri.TextBoxNumber()
        Me.lblH_銀行名 = New EturanKanri.LabelNoClear()
        Me.txt銀行名 = New System.Windows.Forms.TextBox()
        Me.lblH_支店コード = New EturanKanri.LabelNoClear()
        Me.txt支店コード = New EturanKanri.TextBoxNumber()
        Me.lblH_支店名 = New EturanKanri.LabelNoClear()
        Me.txt支店名 = New System.Windows.Forms.TextBox()
        Me.cmd登録 = New System.Windows.Forms.Button()
        Me.cmd削除 = New System.Windows.Forms.Button()
        Me.cmd戻る = New System.Windows.Forms.Button()
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblH_Key
        '
        Me.lblH_Key.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Key.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Key.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Key.ForeColor = System.Drawing.Color.White
        Me.lblH_Key.Location = New System.Drawing.Point(12, 20)
        Me.lblH_Key.Name = "lblH_Key"
        Me.lblH_Key.Size = New System.Drawing.Size(100, 26)
        Me.lblH_Key.TabIndex = 0
        Me.lblH_Key.Text = "銀行コード"
        Me.lblH_Key.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtKey
        '
        Me.txtKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtKey.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKey.Location = New System.Drawing.Point(111, 20)
        Me.txtKey.MaxLength = 4
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(70, 26)
        Me.txtKey.TabIndex = 1
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.White
        Me.btnSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSearch.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.btnSearch.Location = New System.Drawing.Point(190, 19)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(80, 28)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'dgvList
        '
        Me.dgvList.AllowUserToAddRows = False
        Me.dgvList.AllowUserToDeleteRows = False
        Me.dgvList.AllowUserToResizeRows = False
        Me.dgvList.BackgroundColor = System.Drawing.Color.White
        Me.dgvList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvList.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgvList.Location = New System.Drawing.Point(12, 56)
        Me.dgvList.MultiSelect = False
        Me.dgvList.Name = "dgvList"
        Me.dgvList.ReadOnly = True
        Me.dgvList.RowHeadersVisible = False
        Me.dgvList.RowTemplate.Height = 24
        Me.dgvList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvList.Size = New System.Drawing.Size(424, 381)
        Me.dgvList.TabIndex = 3
        '
        'lblH_銀行コード
        '
        Me.lblH_銀行コード.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_銀行コード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_銀行コード.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_銀行コード.ForeColor = System.Drawing.Color.White
        Me.lblH_銀行コード.Location = New System.Drawing.Point(448, 56)
        Me.lblH_銀行コード.Name = "lblH_銀行コード"
        Me.lblH_銀行コード.Size = New System.Drawing.Size(100, 26)
        Me.lblH_銀行コード.TabIndex = 4
        Me.lblH_銀行コード.Text = "銀行コード"
        Me.lblH_銀行コード.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt銀行コード
        '
        Me.txt銀行コード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt銀行コード.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt銀行コード.Location = New System.Drawing.Point(547, 56)
        Me.txt銀行コード.MaxLength = 4
        Me.txt銀行コード.Name = "txt銀行コード"
        Me.txt銀行コード.Size = New System.Drawing.Size(60, 26)
        Me.txt銀行コード.TabIndex = 5
        '
        'lblH_銀行名
        '
        Me.lblH_銀行名.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_銀行名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_銀行名.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_銀行名.ForeColor = System.Drawing.Color.White
        Me.lblH_銀行名.Location = New System.Drawing.Point(448, 88)
        Me.lblH_銀行名.Name = "lblH_銀行名"
        Me.lblH_銀行名.Size = New System.Drawing.Size(100, 26)
        Me.lblH_銀行名.TabIndex = 6
        Me.lblH_銀行名.Text = "銀行名"
        Me.lblH_銀行名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt銀行名
        '
        Me.txt銀行名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt銀行名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt銀行名.Location = New System.Drawing.Point(547, 88)
        Me.txt銀行名.MaxLength = 60
        Me.txt銀行名.Name = "txt銀行名"
        Me.txt銀行名.Size = New System.Drawing.Size(240, 26)
        Me.txt銀行名.TabIndex = 7
        '
        'lblH_支店コード
        '
        Me.lblH_支店コード.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_支店コード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_支店コード.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_支店コード.ForeColor = System.Drawing.Color.White
        Me.lblH_支店コード.Location = New System.Drawing.Point(448, 120)
        Me.lblH_支店コード.Name = "lblH_支店コード"
        Me.lblH_支店コード.Size = New System.Drawing.Size(100, 26)
        Me.lblH_支店コード.TabIndex = 8
        Me.lblH_支店コード.Text = "支店コード"
        Me.lblH_支店コード.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt支店コード
        '
        Me.txt支店コード.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt支店コード.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt支店コード.Location = New System.Drawing.Point(547, 120)
        Me.txt支店コード.MaxLength = 3
        Me.txt支店コード.Name = "txt支店コード"
        Me.txt支店コード.Size = New System.Drawing.Size(50, 26)
        Me.txt支店コード.TabIndex = 9
        '
        'lblH_支店名
        '
        Me.lblH_支店名.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_支店名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_支店名.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_支店名.ForeColor = System.Drawing.Color.White
        Me.lblH_支店名.Location = New System.Drawing.Point(448, 152)
        Me.lblH_支店名.Name = "lblH_支店名"
        Me.lblH_支店名.Size = New System.Drawing.Size(100, 26)
        Me.lblH_支店名.TabIndex = 10
        Me.lblH_支店名.Text = "支店名"
        Me.lblH_支店名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt支店名
        '
        Me.txt支店名.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt支店名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt支店名.Location = New System.Drawing.Point(547, 152)
        Me.txt支店名.MaxLength = 60
        Me.txt支店名.Name = "txt支店名"
        Me.txt支店名.Size = New System.Drawing.Size(240, 26)
        Me.txt支店名.TabIndex = 11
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
        Me.cmd登録.Location = New System.Drawing.Point(803, 56)
        Me.cmd登録.Name = "cmd登録"
        Me.cmd登録.Size = New System.Drawing.Size(170, 59)
        Me.cmd登録.TabIndex = 12
        Me.cmd登録.Text = "登録"
        Me.cmd登録.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd登録.UseVisualStyleBackColor = False
        '
        'cmd削除
        '
        Me.cmd削除.BackColor = System.Drawing.Color.White
        Me.cmd削除.BackgroundImage = My.Resources.Resources.管理ボタン背景_青074_
        Me.cmd削除.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd削除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd削除.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd削除.Image = My.Resources.Resources.消しゴム
        Me.cmd削除.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd削除.Location = New System.Drawing.Point(803, 125)
        Me.cmd削除.Name = "cmd削除"
        Me.cmd削除.Size = New System.Drawing.Size(170, 59)
        Me.cmd削除.TabIndex = 13
        Me.cmd削除.Text = "削除"
        Me.cmd削除.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd削除.UseVisualStyleBackColor = False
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
        Me.cmd戻る.Location = New System.Drawing.Point(803, 378)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.Size = New System.Drawing.Size(170, 59)
        Me.cmd戻る.TabIndex = 14
        Me.cmd戻る.Text = "戻る"
        Me.cmd戻る.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'frm銀行マスタ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.CancelButton = Me.cmd戻る
        Me.ClientSize = New System.Drawing.Size(989, 453)
        Me.Controls.Add(Me.lblH_Key)
        Me.Controls.Add(Me.txtKey)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.dgvList)
        Me.Controls.Add(Me.lblH_銀行コード)
        Me.Controls.Add(Me.txt銀行コード)
        Me.Controls.Add(Me.lblH_銀行名)
        Me.Controls.Add(Me.txt銀行名)
        Me.Controls.Add(Me.lblH_支店コード)
        Me.Controls.Add(Me.txt支店コード)
        Me.Controls.Add(Me.lblH_支店名)
        Me.Controls.Add(Me.txt支店名)
        Me.Controls.Add(Me.cmd登録)
        Me.Controls.Add(Me.cmd削除)
        Me.Controls.Add(Me.cmd戻る)
        Me.MaximizeBox = False
        Me.Name = "frm銀行マスタ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.dgvList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblH_Key As EturanKanri.LabelNoClear
    Friend WithEvents txtKey As EturanKanri.TextBoxNumber
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents dgvList As System.Windows.Forms.DataGridView
    Friend WithEvents lblH_銀行コード As EturanKanri.LabelNoClear
    Friend WithEvents txt銀行コード As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_銀行名 As EturanKanri.LabelNoClear
    Friend WithEvents txt銀行名 As System.Windows.Forms.TextBox
    Friend WithEvents lblH_支店コード As EturanKanri.LabelNoClear
    Friend WithEvents txt支店コード As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_支店名 As EturanKanri.LabelNoClear
    Friend WithEvents txt支店名 As System.Windows.Forms.TextBox
    Friend WithEvents cmd登録 As System.Windows.Forms.Button
    Friend WithEvents cmd削除 As System.Windows.Forms.Button
    Friend WithEvents cmd戻る As System.Windows.Forms.Button

    Private Sub cmd戻る_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd戻る.Click
        Me.Close()
    End Sub

    Private Sub frm銀行マスタ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 更新できるのはDB更新可の利用者だけ
        Me.cmd登録.Enabled = gobjユーザー.IsＤＢ更新可
        Me.cmd削除.Enabled = gobjユーザー.IsＤＢ更新可
        Me.銀行一覧表示()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.銀行一覧表示()
    End Sub

    Private Sub txtKey_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtKey.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops the Enter from also reaching the text box after the search
            ' runs.
            e.SuppressKeyPress = True
            Me.銀行一覧表示()
        End If
    End Sub

    ''' <summary>銀行コードの支店を一覧にする(銀行コードが空なら先頭から LIST_MAX_COUNT 件)</summary>
    Private Sub 銀行一覧表示()
        Dim strSql As String = "SELECT TOP " & LIST_MAX_COUNT.ToString & " [銀行コード],[銀行名],[支店コード],[支店名] FROM " & Me.TableAccept("銀行マスタ")
        Dim values As New List(Of Object)
        Dim intBank As Integer
        ' The key is compared as an integer against CAST(銀行コード AS int), so "5" and "0005" find the
        ' same bank. A key that does not parse (empty or non-digit) adds no WHERE clause.
        If Integer.TryParse(Me.txtKey.Text.Trim, intBank) Then
            strSql &= " WHERE CAST([銀行コード] AS int)=?"
            values.Add(intBank)
        End If
        strSql &= " ORDER BY [銀行コード],[支店コード];"
        Dim strError As String = Nothing
        ' 一覧に読み込む fills the grid from the query. On failure, its error text is shown with the
        ' message.
        If Not 一覧に読み込む(Me.dgvList, strSql, strError, values.ToArray) Then
            Me.ShowErrorMessageDB("銀行マスタの検索中にエラーが発生しました。", strError)
            Exit Sub
        End If
    End Sub

    ' 選んだ行を入力欄に写す
    Private Sub dgvList_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellClick
        ' A click on the header row gives RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        With Me.dgvList.Rows(e.RowIndex)
            Me.txt銀行コード.Text = CStr(.Cells(0).Value)
            Me.txt銀行名.Text = CStr(.Cells(1).Value)
            Me.txt支店コード.Text = CStr(.Cells(2).Value)
            Me.txt支店名.Text = CStr(.Cells(3).Value)
        End With
    End Sub

    ''' <summary>入力欄が空なら見出しの名前でメッセージを出して False</summary>
    Private Function 入力チェック(ByVal ParamArray arrCheck() As Control) As Boolean
        For Each txt As Control In arrCheck
            If txt.Text.Trim.Length = 0 Then
                ' The label is found by name: the first three characters of the text box name are
                ' replaced by "lblH_" (txt銀行コード → lblH_銀行コード). Every control checked here needs a
                ' label named that way.
                Dim lbl As Control = Me.Controls("lblH_" & txt.Name.Substring(3))
                Me.ShowErrorMessageInput(lbl.Text & "を入力してください。")
                ' Only the first empty field is reported and focused.
                txt.Select()
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>銀行コード・支店コードの行の件数(エラーなら -1)</summary>
    Private Function 支店件数(ByVal strBank As String, ByVal strBranch As String) As Integer
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        ' The count decides between insert and update, and confirms that the row exists before a
        ' delete. It returns -1 on a DB error so callers simply exit.
        If Not パラメータ付き実行("SELECT COUNT(*) AS[件数] FROM " & Me.TableAccept("銀行マスタ") & " WHERE [銀行コード]=? AND [支店コード]=?;", _
                                  rs, strError, strBank, strBranch) Then
            Me.ShowErrorMessageDB("銀行マスタの検索中にエラーが発生しました。", strError)
            Return -1
        End If
        Try
            ' Finally closes the recordset even if reading the count throws.
            Return Me.GetDBInteger(rs.Fields("件数").Value)
        Finally
            rs.Close()
        End Try
    End Function

    Private Sub cmd登録_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd登録.Click
        If Not Me.入力チェック(Me.txt銀行コード, Me.txt銀行名, Me.txt支店コード, Me.txt支店名) Then Exit Sub
        ' Codes are left-padded with zeros to 4 and 3 digits ("5" → "0005", "12" → "012"), so the
        ' count, the write and the delete all use one exact key.
        Dim strBank As String = Me.txt銀行コード.Text.Trim.PadLeft(4, "0"c)
        Dim strBranch As String = Me.txt支店コード.Text.Trim.PadLeft(3, "0"c)

        Dim intCount As Integer = Me.支店件数(strBank, strBranch)
        If intCount < 0 Then Exit Sub
        Dim strSql As String
        ' An existing row only has its names updated, and a new key is inserted. Both statements
        ' take names first and codes last, so one argument list serves either.
        If intCount > 0 Then
            strSql = "UPDATE " & Me.TableAccept("銀行マスタ") & " SET [銀行名]=?,[支店名]=? WHERE [銀行コード]=? AND [支店コード]=?;"
        Else
            strSql = "INSERT INTO " & Me.TableAccept("銀行マスタ") & "([銀行名],[支店名],[銀行コード],[支店コード]) VALUES(?,?,?,?);"
        End If
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        If Not パラメータ付き実行(strSql, rs, strError, Me.txt銀行名.Text.Trim, Me.txt支店名.Text.Trim, strBank, strBranch) Then
            Me.ShowErrorMessageDB("銀行マスタの登録中にエラーが発生しました。", strError)
            Exit Sub
        End If
        Me.ShowInformationMessage("銀行マスタを登録しました。", Me.Text)
        ' The key box gets the bank code, so the refreshed list shows that bank's branches,
        ' including the one just saved.
        Me.txtKey.Text = strBank
        Me.銀行一覧表示()
    End Sub

    Private Sub cmd削除_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd削除.Click
        If Not Me.入力チェック(Me.txt銀行コード, Me.txt支店コード) Then Exit Sub
        Dim strBank As String = Me.txt銀行コード.Text.Trim.PadLeft(4, "0"c)
        Dim strBranch As String = Me.txt支店コード.Text.Trim.PadLeft(3, "0"c)

        Dim intCount As Integer = Me.支店件数(strBank, strBranch)
        If intCount < 0 Then Exit Sub
        ' A key with no row is reported, and nothing is deleted.
        If intCount = 0 Then
            Me.ShowErrorMessageInput("該当する支店がありません。")
            Exit Sub
        End If
        If MessageBox.Show("銀行コード " & strBank & "・支店コード " & strBranch & " を削除します。" & vbCrLf & vbCrLf & "処理を実行しますか？", _
                           Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        Dim rs As ADODB.Recordset = Nothing
        Dim strError As String = Nothing
        If Not パラメータ付き実行("DELETE FROM " & Me.TableAccept("銀行マスタ") & " WHERE [銀行コード]=? AND [支店コード]=?;", rs, strError, strBank, strBranch) Then
            Me.ShowErrorMessageDB("銀行マスタの削除中にエラーが発生しました。", strError)
            Exit Sub
        End If
        Me.ShowInformationMessage("銀行マスタから削除しました。", Me.Text)
        ' The input fields are cleared because the row they showed is gone.
        Me.txt銀行コード.Text = String.Empty
        Me.txt銀行名.Text = String.Empty
        Me.txt支店コード.Text = String.Empty
        Me.txt支店名.Text = String.Empty
        Me.txtKey.Text = strBank
        Me.銀行一覧表示()
    End Sub

End Class
