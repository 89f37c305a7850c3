Partial Class frmレイアウト設定
    Inherits frmベース

    Public WithEvents cmd登録 As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents cmdレイアウト表示 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents elt設定 As GrapeCity.Win.ElTabelle.Sheet
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmレイアウト設定))
        Me.elt設定 = New GrapeCity.Win.ElTabelle.Sheet()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdレイアウト表示 = New System.Windows.Forms.Button()
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.cmd登録 = New System.Windows.Forms.Button()
        CType(Me.elt設定, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'elt設定
        '
        Me.elt設定.Data = CType(resources.GetObject("elt設定.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt設定.Location = New System.Drawing.Point(12, 12)
        Me.elt設定.Name = "elt設定"
        Me.elt設定.Size = New System.Drawing.Size(978, 497)
        Me.elt設定.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.0!)
        Me.Label1.Location = New System.Drawing.Point(366, 296)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 19)
        Me.Label1.TabIndex = 115
        '
        'cmdレイアウト表示
        '
        Me.cmdレイアウト表示.BackColor = System.Drawing.Color.White
        Me.cmdレイアウト表示.BackgroundImage = My.Resources.Resources.管理ボタン背景_水057_
        Me.cmdレイアウト表示.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdレイアウト表示.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdレイアウト表示.Enabled = False
        Me.cmdレイアウト表示.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.0!)
        Me.cmdレイアウト表示.Image = My.Resources.Resources.プレビュー
        Me.cmdレイアウト表示.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdレイアウト表示.Location = New System.Drawing.Point(12, 526)
        Me.cmdレイアウト表示.Name = "cmdレイアウト表示"
        Me.cmdレイアウト表示.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdレイアウト表示.Size = New System.Drawing.Size(151, 57)
        Me.cmdレイアウト表示.TabIndex = 0
        Me.cmdレイアウト表示.Text = "レイアウト表示"
        Me.cmdレイアウト表示.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdレイアウト表示.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.管理ボタン背景_青057_
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.0!)
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd戻る.Location = New System.Drawing.Point(839, 526)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(151, 57)
        Me.cmd戻る.TabIndex = 2
        Me.cmd戻る.Text = "戻る"
        Me.cmd戻る.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'cmd登録
        '
        Me.cmd登録.BackColor = System.Drawing.Color.White
        Me.cmd登録.BackgroundImage = My.Resources.Resources.管理ボタン背景_青057_
        Me.cmd登録.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd登録.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd登録.Enabled = False
        Me.cmd登録.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.0!)
        Me.cmd登録.Image = My.Resources.Resources.更新
        Me.cmd登録.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd登録.Location = New System.Drawing.Point(309, 526)
        Me.cmd登録.Name = "cmd登録"
        Me.cmd登録.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd登録.Size = New System.Drawing.Size(151, 57)
        Me.cmd登録.TabIndex = 1
        Me.cmd登録.Text = "登録"
        Me.cmd登録.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd登録.UseVisualStyleBackColor = False
        '
        'frmレイアウト設定
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1002, 596)
        Me.Controls.Add(Me.elt設定)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdレイアウト表示)
        Me.Controls.Add(Me.cmd戻る)
        Me.Controls.Add(Me.cmd登録)
        Me.MaximizeBox = False
        Me.Name = "frmレイアウト設定"
        Me.Text = "レイアウト設定"
        CType(Me.elt設定, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
