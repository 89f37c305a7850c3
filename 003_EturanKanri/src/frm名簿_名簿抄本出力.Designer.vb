Partial Class frm名簿_名簿抄本出力
	Inherits frmベース

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更できます。  
	'コード エディターを使って変更しないでください。
	Friend WithEvents cbo行政区 As System.Windows.Forms.ComboBox
	Friend WithEvents pnl検索 As System.Windows.Forms.Panel
	Public WithEvents opt帳票_非常用名簿抄本 As System.Windows.Forms.RadioButton
	Public WithEvents opt帳票_選挙人名簿 As System.Windows.Forms.RadioButton
	Public WithEvents opt名簿区分_国民投票 As System.Windows.Forms.RadioButton
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents cmd参照 As System.Windows.Forms.Button
	Friend WithEvents txtファイル出力先 As System.Windows.Forms.TextBox
	Public WithEvents opt名簿区分_通常選挙 As System.Windows.Forms.RadioButton
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.cbo行政区 = New System.Windows.Forms.ComboBox
		Me.pnl検索 = New System.Windows.Forms.Panel
		Me.opt帳票_非常用名簿抄本 = New System.Windows.Forms.RadioButton
		Me.opt帳票_選挙人名簿 = New System.Windows.Forms.RadioButton
		Me.opt名簿区分_国民投票 = New System.Windows.Forms.RadioButton
		Me.opt名簿区分_通常選挙 = New System.Windows.Forms.RadioButton
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.txtファイル出力先 = New System.Windows.Forms.TextBox
		Me.cmdPDF出力 = New System.Windows.Forms.Button
		Me.cmd参照 = New System.Windows.Forms.Button
		Me.cmd戻る = New System.Windows.Forms.Button
		Me.pnl検索.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.SuspendLayout()
		'
		'cbo行政区
		'
		Me.cbo行政区.BackColor = System.Drawing.Color.White
		Me.cbo行政区.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbo行政区.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cbo行政区.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
		Me.cbo行政区.FormattingEnabled = True
		Me.cbo行政区.Items.AddRange(New Object() {"平成１９年６月２日", "平成１９年３月２日", "平成１８年１２月２日"})
		Me.cbo行政区.Location = New System.Drawing.Point(7, 5)
		Me.cbo行政区.Name = "cbo行政区"
		Me.cbo行政区.Size = New System.Drawing.Size(296, 24)
		Me.cbo行政区.TabIndex = 0
		'
		'pnl検索
		'
		Me.pnl検索.Controls.Add(Me.cbo行政区)
		Me.pnl検索.Location = New System.Drawing.Point(22, 24)
		Me.pnl検索.Name = "pnl検索"
		Me.pnl検索.Size = New System.Drawing.Size(313, 34)
		Me.pnl検索.TabIndex = 145
		'
		'opt帳票_非常用名簿抄本
		'
		Me.opt帳票_非常用名簿抄本.AutoSize = True
		Me.opt帳票_非常用名簿抄本.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.opt帳票_非常用名簿抄本.Location = New System.Drawing.Point(7, 35)
		Me.opt帳票_非常用名簿抄本.Name = "opt帳票_非常用名簿抄本"
		Me.opt帳票_非常用名簿抄本.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt帳票_非常用名簿抄本.Size = New System.Drawing.Size(138, 20)
		Me.opt帳票_非常用名簿抄本.TabIndex = 2
		Me.opt帳票_非常用名簿抄本.Text = "非常用名簿抄本"
		Me.opt帳票_非常用名簿抄本.UseVisualStyleBackColor = False
		'
		'opt帳票_選挙人名簿
		'
		Me.opt帳票_選挙人名簿.AutoSize = True
		Me.opt帳票_選挙人名簿.Checked = True
		Me.opt帳票_選挙人名簿.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.opt帳票_選挙人名簿.Location = New System.Drawing.Point(7, 7)
		Me.opt帳票_選挙人名簿.Name = "opt帳票_選挙人名簿"
		Me.opt帳票_選挙人名簿.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt帳票_選挙人名簿.Size = New System.Drawing.Size(106, 20)
		Me.opt帳票_選挙人名簿.TabIndex = 17
		Me.opt帳票_選挙人名簿.TabStop = True
		Me.opt帳票_選挙人名簿.Text = "選挙人名簿"
		Me.opt帳票_選挙人名簿.UseVisualStyleBackColor = False
		'
		'opt名簿区分_国民投票
		'
		Me.opt名簿区分_国民投票.AutoSize = True
		Me.opt名簿区分_国民投票.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.opt名簿区分_国民投票.Location = New System.Drawing.Point(169, 7)
		Me.opt名簿区分_国民投票.Name = "opt名簿区分_国民投票"
		Me.opt名簿区分_国民投票.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt名簿区分_国民投票.Size = New System.Drawing.Size(90, 20)
		Me.opt名簿区分_国民投票.TabIndex = 2
		Me.opt名簿区分_国民投票.Text = "国民投票"
		Me.opt名簿区分_国民投票.UseVisualStyleBackColor = False
		'
		'opt名簿区分_通常選挙
		'
		Me.opt名簿区分_通常選挙.AutoSize = True
		Me.opt名簿区分_通常選挙.Checked = True
		Me.opt名簿区分_通常選挙.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.opt名簿区分_通常選挙.Location = New System.Drawing.Point(26, 7)
		Me.opt名簿区分_通常選挙.Name = "opt名簿区分_通常選挙"
		Me.opt名簿区分_通常選挙.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt名簿区分_通常選挙.Size = New System.Drawing.Size(90, 20)
		Me.opt名簿区分_通常選挙.TabIndex = 1
		Me.opt名簿区分_通常選挙.TabStop = True
		Me.opt名簿区分_通常選挙.Text = "通常選挙"
		Me.opt名簿区分_通常選挙.UseVisualStyleBackColor = False
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.opt帳票_非常用名簿抄本)
		Me.Panel1.Controls.Add(Me.opt帳票_選挙人名簿)
		Me.Panel1.Location = New System.Drawing.Point(22, 82)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(267, 65)
		Me.Panel1.TabIndex = 148
		'
		'Panel2
		'
		Me.Panel2.Controls.Add(Me.opt名簿区分_国民投票)
		Me.Panel2.Controls.Add(Me.opt名簿区分_通常選挙)
		Me.Panel2.Location = New System.Drawing.Point(378, 24)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(304, 34)
		Me.Panel2.TabIndex = 146
		'
		'txtファイル出力先
		'
		Me.txtファイル出力先.BackColor = System.Drawing.Color.White
		Me.txtファイル出力先.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtファイル出力先.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
		Me.txtファイル出力先.ImeMode = System.Windows.Forms.ImeMode.Hiragana
		Me.txtファイル出力先.Location = New System.Drawing.Point(128, 175)
		Me.txtファイル出力先.MaxLength = 120
		Me.txtファイル出力先.Name = "txtファイル出力先"
		Me.txtファイル出力先.Size = New System.Drawing.Size(554, 23)
		Me.txtファイル出力先.TabIndex = 149
		Me.txtファイル出力先.WordWrap = False
		'
		'cmdPDF出力
		'
		Me.cmdPDF出力.BackColor = System.Drawing.Color.White
		Me.cmdPDF出力.BackgroundImage = My.Resources.Resources.管理ボタン背景_青034_
		Me.cmdPDF出力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.cmdPDF出力.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmdPDF出力.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdPDF出力.Image = My.Resources.Resources.PDF2
		Me.cmdPDF出力.Location = New System.Drawing.Point(361, 252)
		Me.cmdPDF出力.Name = "cmdPDF出力"
		Me.cmdPDF出力.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPDF出力.Size = New System.Drawing.Size(116, 89)
		Me.cmdPDF出力.TabIndex = 3
		Me.cmdPDF出力.Text = "PDF出力"
		Me.cmdPDF出力.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdPDF出力.UseVisualStyleBackColor = False
		'
		'cmd参照
		'
		Me.cmd参照.BackColor = System.Drawing.Color.White
		Me.cmd参照.BackgroundImage = My.Resources.Resources.管理ボタン背景_水033_
		Me.cmd参照.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.cmd参照.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmd参照.Image = My.Resources.Resources.PC
		Me.cmd参照.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmd参照.Location = New System.Drawing.Point(30, 170)
		Me.cmd参照.Name = "cmd参照"
		Me.cmd参照.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd参照.Size = New System.Drawing.Size(92, 33)
		Me.cmd参照.TabIndex = 150
		Me.cmd参照.Text = "出力先"
		Me.cmd参照.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.cmd参照.UseVisualStyleBackColor = False
		'
		'cmd戻る
		'
		Me.cmd戻る.BackColor = System.Drawing.Color.White
		Me.cmd戻る.BackgroundImage = My.Resources.Resources.管理ボタン背景_青034_
		Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmd戻る.Image = My.Resources.Resources.戻る小
		Me.cmd戻る.Location = New System.Drawing.Point(566, 252)
		Me.cmd戻る.Name = "cmd戻る"
		Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmd戻る.Size = New System.Drawing.Size(116, 89)
		Me.cmd戻る.TabIndex = 4
		Me.cmd戻る.Text = "  戻る"
		Me.cmd戻る.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmd戻る.UseVisualStyleBackColor = False
		'
		'frm名簿_名簿抄本出力
		'
		Me.AcceptButton = Me.cmdPDF出力
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(710, 369)
		Me.Controls.Add(Me.cmd参照)
		Me.Controls.Add(Me.txtファイル出力先)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.cmdPDF出力)
		Me.Controls.Add(Me.pnl検索)
		Me.Controls.Add(Me.cmd戻る)
		Me.MaximizeBox = False
		Me.Name = "frm名簿_名簿抄本出力"
		Me.Text = "名簿・名簿抄本出力"
		Me.pnl検索.ResumeLayout(False)
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Public WithEvents cmd戻る As System.Windows.Forms.Button
	Public WithEvents cmdPDF出力 As System.Windows.Forms.Button
End Class
