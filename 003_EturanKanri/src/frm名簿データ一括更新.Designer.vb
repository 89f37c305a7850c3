Partial Class frm名簿データ一括更新
    Inherits frmベース

    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm名簿データ一括更新))
        Me.elt一覧 = New GrapeCity.Win.ElTabelle.Sheet
        Me.cmd照合 = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.cmd更新 = New System.Windows.Forms.Button
        Me.optＤＶ = New System.Windows.Forms.RadioButton
        Me.cmd検索 = New System.Windows.Forms.Button
        Me.cmd貼り付け = New System.Windows.Forms.Button
        Me.lbl非合致 = New System.Windows.Forms.Label
        Me.cmd全て解除 = New System.Windows.Forms.Button
        Me.cmd全て選択 = New System.Windows.Forms.Button
        Me.opt成年被後見人 = New System.Windows.Forms.RadioButton
        Me.opt子育て応援 = New System.Windows.Forms.RadioButton
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.cmbOptType = New System.Windows.Forms.ComboBox
        Me.lblMemo = New System.Windows.Forms.Label
        CType(Me.elt一覧, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'elt一覧
        '
        Me.elt一覧.Data = CType(resources.GetObject("elt一覧.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt一覧.Location = New System.Drawing.Point(12, 60)
        Me.elt一覧.Name = "elt一覧"
        Me.elt一覧.Size = New System.Drawing.Size(994, 628)
        Me.elt一覧.TabIndex = 5
        '
        'cmd照合
        '
        Me.cmd照合.BackColor = System.Drawing.Color.White
        Me.cmd照合.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd照合.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd照合.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd照合.Image = My.Resources.検索小
        Me.cmd照合.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd照合.Location = New System.Drawing.Point(182, 13)
        Me.cmd照合.Name = "cmd照合"
        Me.cmd照合.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd照合.Size = New System.Drawing.Size(125, 34)
        Me.cmd照合.TabIndex = 3
        Me.cmd照合.Text = "  照合"
        Me.cmd照合.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(887, 699)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(118, 34)
        Me.cmd戻る.TabIndex = 8
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'cmd更新
        '
        Me.cmd更新.BackColor = System.Drawing.Color.White
        Me.cmd更新.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd更新.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd更新.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd更新.Image = My.Resources.更新
        Me.cmd更新.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd更新.Location = New System.Drawing.Point(461, 699)
        Me.cmd更新.Name = "cmd更新"
        Me.cmd更新.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd更新.Size = New System.Drawing.Size(125, 34)
        Me.cmd更新.TabIndex = 7
        Me.cmd更新.Text = "  更新"
        Me.cmd更新.UseVisualStyleBackColor = False
        '
        'optＤＶ
        '
        Me.optＤＶ.AutoSize = True
        Me.optＤＶ.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optＤＶ.Location = New System.Drawing.Point(12, 18)
        Me.optＤＶ.Name = "optＤＶ"
        Me.optＤＶ.Size = New System.Drawing.Size(49, 20)
        Me.optＤＶ.TabIndex = 2
        Me.optＤＶ.TabStop = True
        Me.optＤＶ.Text = TEXT_PERSON_ATTRIBUTE_DV
        Me.optＤＶ.UseVisualStyleBackColor = True
        '
        'cmd検索
        '
        Me.cmd検索.BackColor = System.Drawing.Color.White
        Me.cmd検索.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd検索.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd検索.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd検索.Image = My.Resources.検索小
        Me.cmd検索.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd検索.Location = New System.Drawing.Point(868, 13)
        Me.cmd検索.Name = "cmd検索"
        Me.cmd検索.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd検索.Size = New System.Drawing.Size(138, 34)
        Me.cmd検索.TabIndex = 4
        Me.cmd検索.Text = "  設定済検索"
        Me.cmd検索.UseVisualStyleBackColor = False
        '
        'cmd貼り付け
        '
        Me.cmd貼り付け.BackColor = System.Drawing.Color.White
        Me.cmd貼り付け.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd貼り付け.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd貼り付け.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd貼り付け.Image = My.Resources.貼り付け
        Me.cmd貼り付け.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd貼り付け.Location = New System.Drawing.Point(11, 699)
        Me.cmd貼り付け.Name = "cmd貼り付け"
        Me.cmd貼り付け.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd貼り付け.Size = New System.Drawing.Size(111, 34)
        Me.cmd貼り付け.TabIndex = 6
        Me.cmd貼り付け.Text = "   貼り付け"
        Me.cmd貼り付け.UseVisualStyleBackColor = False
        '
        'lbl非合致
        '
        Me.lbl非合致.AutoSize = True
        Me.lbl非合致.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl非合致.ForeColor = System.Drawing.Color.Red
        Me.lbl非合致.Location = New System.Drawing.Point(313, 22)
        Me.lbl非合致.Name = "lbl非合致"
        Me.lbl非合致.Size = New System.Drawing.Size(113, 16)
        Me.lbl非合致.TabIndex = 142
        Me.lbl非合致.Text = "合致しない件数"
        '
        'cmd全て解除
        '
        Me.cmd全て解除.BackColor = System.Drawing.Color.White
        Me.cmd全て解除.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd全て解除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd全て解除.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd全て解除.Image = My.Resources.消しゴム
        Me.cmd全て解除.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd全て解除.Location = New System.Drawing.Point(311, 700)
        Me.cmd全て解除.Name = "cmd全て解除"
        Me.cmd全て解除.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd全て解除.Size = New System.Drawing.Size(107, 33)
        Me.cmd全て解除.TabIndex = 144
        Me.cmd全て解除.Text = "全て解除"
        Me.cmd全て解除.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd全て解除.UseVisualStyleBackColor = False
        '
        'cmd全て選択
        '
        Me.cmd全て選択.BackColor = System.Drawing.Color.White
        Me.cmd全て選択.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd全て選択.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd全て選択.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd全て選択.Image = My.Resources.鉛筆
        Me.cmd全て選択.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd全て選択.Location = New System.Drawing.Point(161, 700)
        Me.cmd全て選択.Name = "cmd全て選択"
        Me.cmd全て選択.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd全て選択.Size = New System.Drawing.Size(107, 33)
        Me.cmd全て選択.TabIndex = 143
        Me.cmd全て選択.Text = "全て選択"
        Me.cmd全て選択.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd全て選択.UseVisualStyleBackColor = False
        '
        'opt成年被後見人
        '
        Me.opt成年被後見人.AutoSize = True
        Me.opt成年被後見人.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt成年被後見人.Location = New System.Drawing.Point(78, 18)
        Me.opt成年被後見人.Name = "opt成年被後見人"
        Me.opt成年被後見人.Size = New System.Drawing.Size(122, 20)
        Me.opt成年被後見人.TabIndex = 147
        Me.opt成年被後見人.TabStop = True
        Me.opt成年被後見人.Text = TEXT_PERSON_ATTRIBUTE_ADULTWARD
        Me.opt成年被後見人.UseVisualStyleBackColor = True
        Me.opt成年被後見人.Visible = False
        '
        'opt子育て応援
        '
        Me.opt子育て応援.AutoSize = True
        Me.opt子育て応援.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt子育て応援.Location = New System.Drawing.Point(216, 18)
        Me.opt子育て応援.Name = "opt子育て応援"
        Me.opt子育て応援.Size = New System.Drawing.Size(104, 20)
        Me.opt子育て応援.TabIndex = 148
        Me.opt子育て応援.TabStop = True
        Me.opt子育て応援.Text = "子育て給付"
        Me.opt子育て応援.UseVisualStyleBackColor = True
        Me.opt子育て応援.Visible = False
        '
        'txtMemo
        '
        Me.txtMemo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMemo.Location = New System.Drawing.Point(509, 17)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(350, 23)
        Me.txtMemo.TabIndex = 149
        '
        'cmbOptType
        '
        Me.cmbOptType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptType.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbOptType.FormattingEnabled = True
        Me.cmbOptType.Location = New System.Drawing.Point(12, 17)
        Me.cmbOptType.Name = "cmbOptType"
        Me.cmbOptType.Size = New System.Drawing.Size(150, 24)
        Me.cmbOptType.TabIndex = 150
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo.ForeColor = System.Drawing.Color.Black
        Me.lblMemo.Location = New System.Drawing.Point(440, 22)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(66, 16)
        Me.lblMemo.TabIndex = 151
        Me.lblMemo.Text = "メモ情報"
        '
        'frm名簿データ一括更新
        '
        Me.AcceptButton = Me.cmd照合
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(188, 215, 238)
        Me.ClientSize = New System.Drawing.Size(1018, 743)
        Me.Controls.Add(Me.txtMemo)
        Me.Controls.Add(Me.lblMemo)
        Me.Controls.Add(Me.lbl非合致)
        Me.Controls.Add(Me.cmd照合)
        Me.Controls.Add(Me.cmbOptType)
        Me.Controls.Add(Me.opt子育て応援)
        Me.Controls.Add(Me.opt成年被後見人)
        Me.Controls.Add(Me.cmd全て解除)
        Me.Controls.Add(Me.cmd全て選択)
        Me.Controls.Add(Me.cmd貼り付け)
        Me.Controls.Add(Me.cmd検索)
        Me.Controls.Add(Me.optＤＶ)
        Me.Controls.Add(Me.cmd更新)
        Me.Controls.Add(Me.elt一覧)
        Me.Controls.Add(Me.cmd戻る)
        Me.Name = "frm名簿データ一括更新"
        Me.Text = "ＤＶ等一括更新"
        CType(Me.elt一覧, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents cmd照合 As System.Windows.Forms.Button
    Public WithEvents cmd更新 As System.Windows.Forms.Button
    Friend WithEvents optＤＶ As System.Windows.Forms.RadioButton
    Public WithEvents cmd検索 As System.Windows.Forms.Button
    Public WithEvents cmd貼り付け As System.Windows.Forms.Button
    Friend WithEvents lbl非合致 As System.Windows.Forms.Label
    Friend WithEvents cmd全て解除 As System.Windows.Forms.Button
    Friend WithEvents cmd全て選択 As System.Windows.Forms.Button
    Friend WithEvents opt成年被後見人 As System.Windows.Forms.RadioButton
    Friend WithEvents opt子育て応援 As System.Windows.Forms.RadioButton
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents cmbOptType As System.Windows.Forms.ComboBox
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents elt一覧 As GrapeCity.Win.ElTabelle.Sheet
End Class
