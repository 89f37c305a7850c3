Partial Class frm交付決定書印刷
    Inherits frm受付系画面ベース

#Region "Windows フォーム デザイナにより生成されたコード "

    ''' <summary>
    ''' デザイナ サポートに必要なメソッドです。
    ''' このメソッドの内容をコード エディタで変更しないでください。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt日付終了 = New System.Windows.Forms.TextBox
        Me.txt日付開始 = New System.Windows.Forms.TextBox
        Me.chk2_2 = New System.Windows.Forms.CheckBox
        Me.chk2_1 = New System.Windows.Forms.CheckBox
        Me.chk1_3 = New System.Windows.Forms.CheckBox
        Me.chk1_2 = New System.Windows.Forms.CheckBox
        Me.chk1_1 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdカレンダー終了 = New System.Windows.Forms.Button
        Me.cmdカレンダー開始 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdPreview = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.optType1_1 = New System.Windows.Forms.RadioButton
        Me.optType1_2 = New System.Windows.Forms.RadioButton
        Me.lbl振込予定日 = New System.Windows.Forms.Label
        Me.cmdカレンダー振込予定 = New System.Windows.Forms.Button
        Me.txt振込予定日 = New System.Windows.Forms.TextBox
        Me.fram振込予定日 = New System.Windows.Forms.GroupBox
        Me.optType2_1 = New System.Windows.Forms.RadioButton
        Me.optType2_2 = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optType2_3 = New System.Windows.Forms.RadioButton
        Me.optType1 = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.optType3 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optType4 = New System.Windows.Forms.RadioButton
        Me.pnl出力分印刷 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.lbl支給番号 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chk1_4 = New System.Windows.Forms.CheckBox
        Me.cmdRePrint = New System.Windows.Forms.Button
        Me.pnl出力分印刷2 = New System.Windows.Forms.Panel
        Me.cmdRePreview = New System.Windows.Forms.Button
        Me.fram発送日 = New System.Windows.Forms.GroupBox
        Me.txt発送日 = New System.Windows.Forms.TextBox
        Me.cmdカレンダー発送日 = New System.Windows.Forms.Button
        Me.lbl発送日 = New System.Windows.Forms.Label
        Me.chkPDF = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkCSV = New System.Windows.Forms.CheckBox
        Me.chkCName = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.optRepo1_2 = New System.Windows.Forms.RadioButton
        Me.optRepo1_1 = New System.Windows.Forms.RadioButton
        Me.chk1_5 = New System.Windows.Forms.CheckBox
        Me.job_msg = New System.Windows.Forms.Label
        Me.job_bar = New System.Windows.Forms.ProgressBar
        Me.fram支給決定日 = New System.Windows.Forms.GroupBox
        Me.txt支給決定日 = New System.Windows.Forms.TextBox
        Me.cmdカレンダー支給決定 = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmdTest = New System.Windows.Forms.Button
        Me.chk1_6 = New System.Windows.Forms.CheckBox
        Me.fram振込予定日.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnl出力分印刷.SuspendLayout()
        Me.fram発送日.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fram支給決定日.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(406, 107)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 16)
        Me.Label7.TabIndex = 207
        Me.Label7.Text = "から"
        '
        'txt日付終了
        '
        Me.txt日付終了.BackColor = System.Drawing.Color.White
        Me.txt日付終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付終了.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付終了.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt日付終了.Location = New System.Drawing.Point(261, 149)
        Me.txt日付終了.MaxLength = 15
        Me.txt日付終了.Name = "txt日付終了"
        Me.txt日付終了.Size = New System.Drawing.Size(138, 23)
        Me.txt日付終了.TabIndex = 206
        Me.txt日付終了.Text = "平成19年12月13日"
        Me.txt日付終了.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付終了.WordWrap = False
        '
        'txt日付開始
        '
        Me.txt日付開始.BackColor = System.Drawing.Color.White
        Me.txt日付開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付開始.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付開始.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt日付開始.Location = New System.Drawing.Point(262, 103)
        Me.txt日付開始.MaxLength = 15
        Me.txt日付開始.Name = "txt日付開始"
        Me.txt日付開始.Size = New System.Drawing.Size(138, 23)
        Me.txt日付開始.TabIndex = 204
        Me.txt日付開始.Text = "平成19年12月13日"
        Me.txt日付開始.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付開始.WordWrap = False
        '
        'chk2_2
        '
        Me.chk2_2.AutoSize = True
        Me.chk2_2.Checked = True
        Me.chk2_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk2_2.Location = New System.Drawing.Point(170, 480)
        Me.chk2_2.Name = "chk2_2"
        Me.chk2_2.Size = New System.Drawing.Size(266, 20)
        Me.chk2_2.TabIndex = 202
        Me.chk2_2.Text = "臨時福祉給付金（外国人登録者）"
        Me.chk2_2.UseVisualStyleBackColor = True
        Me.chk2_2.Visible = False
        '
        'chk2_1
        '
        Me.chk2_1.AutoSize = True
        Me.chk2_1.Checked = True
        Me.chk2_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk2_1.Location = New System.Drawing.Point(170, 454)
        Me.chk2_1.Name = "chk2_1"
        Me.chk2_1.Size = New System.Drawing.Size(198, 20)
        Me.chk2_1.TabIndex = 201
        Me.chk2_1.Text = "臨時福祉給付金（世帯）"
        Me.chk2_1.UseVisualStyleBackColor = True
        Me.chk2_1.Visible = False
        '
        'chk1_3
        '
        Me.chk1_3.AutoSize = True
        Me.chk1_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_3.Location = New System.Drawing.Point(170, 420)
        Me.chk1_3.Name = "chk1_3"
        Me.chk1_3.Size = New System.Drawing.Size(232, 20)
        Me.chk1_3.TabIndex = 200
        Me.chk1_3.Text = "申請書発送済み（未申請者）"
        Me.chk1_3.UseVisualStyleBackColor = True
        '
        'chk1_2
        '
        Me.chk1_2.AutoSize = True
        Me.chk1_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_2.Location = New System.Drawing.Point(170, 395)
        Me.chk1_2.Name = "chk1_2"
        Me.chk1_2.Size = New System.Drawing.Size(135, 20)
        Me.chk1_2.TabIndex = 198
        Me.chk1_2.Text = "振込設定OK分"
        Me.chk1_2.UseVisualStyleBackColor = True
        '
        'chk1_1
        '
        Me.chk1_1.AutoSize = True
        Me.chk1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_1.Location = New System.Drawing.Point(170, 347)
        Me.chk1_1.Name = "chk1_1"
        Me.chk1_1.Size = New System.Drawing.Size(163, 20)
        Me.chk1_1.TabIndex = 197
        Me.chk1_1.Text = "口座情報入力済み"
        Me.chk1_1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(10, 450)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(137, 29)
        Me.Label6.TabIndex = 196
        Me.Label6.Text = "支給内容"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(10, 340)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(137, 29)
        Me.Label5.TabIndex = 195
        Me.Label5.Text = "受付状況"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(10, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(137, 29)
        Me.Label4.TabIndex = 194
        Me.Label4.Text = "期　　間"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 29)
        Me.Label1.TabIndex = 193
        Me.Label1.Text = cTitle
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdカレンダー終了
        '
        Me.cmdカレンダー終了.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー終了.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー終了.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー終了.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー終了.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー終了.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー終了.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー終了.Location = New System.Drawing.Point(159, 142)
        Me.cmdカレンダー終了.Name = "cmdカレンダー終了"
        Me.cmdカレンダー終了.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー終了.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー終了.TabIndex = 205
        Me.cmdカレンダー終了.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー終了.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー終了.UseVisualStyleBackColor = False
        '
        'cmdカレンダー開始
        '
        Me.cmdカレンダー開始.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー開始.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー開始.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー開始.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー開始.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー開始.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー開始.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー開始.Location = New System.Drawing.Point(159, 97)
        Me.cmdカレンダー開始.Name = "cmdカレンダー開始"
        Me.cmdカレンダー開始.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー開始.Size = New System.Drawing.Size(97, 37)
        Me.cmdカレンダー開始.TabIndex = 203
        Me.cmdカレンダー開始.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー開始.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー開始.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(406, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 16)
        Me.Label2.TabIndex = 209
        Me.Label2.Text = "まで"
        '
        'cmdPreview
        '
        Me.cmdPreview.BackColor = System.Drawing.Color.White
        Me.cmdPreview.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmdPreview.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdPreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPreview.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPreview.Image = My.Resources.Resources.プレビュー
        Me.cmdPreview.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPreview.Location = New System.Drawing.Point(100, 625)
        Me.cmdPreview.Name = "cmdPreview"
        Me.cmdPreview.Size = New System.Drawing.Size(130, 45)
        Me.cmdPreview.TabIndex = 212
        Me.cmdPreview.Text = "　　ﾌﾟﾚﾋﾞｭｰ"
        Me.cmdPreview.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.White
        Me.cmdPrint.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmdPrint.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPrint.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPrint.Image = My.Resources.Resources.プリンタ
        Me.cmdPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrint.Location = New System.Drawing.Point(250, 625)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(130, 45)
        Me.cmdPrint.TabIndex = 211
        Me.cmdPrint.Text = "    印刷"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(440, 625)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(111, 44)
        Me.cmd戻る.TabIndex = 210
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(10, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(137, 29)
        Me.Label3.TabIndex = 213
        Me.Label3.Text = "書類種別"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optType1_1
        '
        Me.optType1_1.AutoSize = True
        Me.optType1_1.Checked = True
        Me.optType1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType1_1.Location = New System.Drawing.Point(6, 10)
        Me.optType1_1.Name = "optType1_1"
        Me.optType1_1.Size = New System.Drawing.Size(128, 20)
        Me.optType1_1.TabIndex = 214
        Me.optType1_1.TabStop = True
        Me.optType1_1.Text = "交付予定通知"
        Me.optType1_1.UseVisualStyleBackColor = True
        '
        'optType1_2
        '
        Me.optType1_2.AutoSize = True
        Me.optType1_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType1_2.Location = New System.Drawing.Point(150, 10)
        Me.optType1_2.Name = "optType1_2"
        Me.optType1_2.Size = New System.Drawing.Size(128, 20)
        Me.optType1_2.TabIndex = 215
        Me.optType1_2.Text = "交付決定通知"
        Me.optType1_2.UseVisualStyleBackColor = True
        '
        'lbl振込予定日
        '
        Me.lbl振込予定日.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lbl振込予定日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl振込予定日.ForeColor = System.Drawing.Color.White
        Me.lbl振込予定日.Location = New System.Drawing.Point(13, 12)
        Me.lbl振込予定日.Name = "lbl振込予定日"
        Me.lbl振込予定日.Size = New System.Drawing.Size(137, 29)
        Me.lbl振込予定日.TabIndex = 216
        Me.lbl振込予定日.Text = "振込予定日"
        Me.lbl振込予定日.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdカレンダー振込予定
        '
        Me.cmdカレンダー振込予定.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー振込予定.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー振込予定.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー振込予定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー振込予定.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー振込予定.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー振込予定.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー振込予定.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー振込予定.Location = New System.Drawing.Point(162, 9)
        Me.cmdカレンダー振込予定.Name = "cmdカレンダー振込予定"
        Me.cmdカレンダー振込予定.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー振込予定.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー振込予定.TabIndex = 217
        Me.cmdカレンダー振込予定.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー振込予定.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー振込予定.UseVisualStyleBackColor = False
        '
        'txt振込予定日
        '
        Me.txt振込予定日.BackColor = System.Drawing.Color.White
        Me.txt振込予定日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt振込予定日.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt振込予定日.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt振込予定日.Location = New System.Drawing.Point(264, 16)
        Me.txt振込予定日.MaxLength = 15
        Me.txt振込予定日.Name = "txt振込予定日"
        Me.txt振込予定日.Size = New System.Drawing.Size(138, 23)
        Me.txt振込予定日.TabIndex = 218
        Me.txt振込予定日.Text = "平成19年12月13日"
        Me.txt振込予定日.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt振込予定日.WordWrap = False
        '
        'fram振込予定日
        '
        Me.fram振込予定日.Controls.Add(Me.txt振込予定日)
        Me.fram振込予定日.Controls.Add(Me.cmdカレンダー振込予定)
        Me.fram振込予定日.Controls.Add(Me.lbl振込予定日)
        Me.fram振込予定日.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fram振込予定日.Location = New System.Drawing.Point(159, 184)
        Me.fram振込予定日.Name = "fram振込予定日"
        Me.fram振込予定日.Size = New System.Drawing.Size(418, 50)
        Me.fram振込予定日.TabIndex = 219
        Me.fram振込予定日.TabStop = False
        '
        'optType2_1
        '
        Me.optType2_1.AutoSize = True
        Me.optType2_1.Checked = True
        Me.optType2_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType2_1.Location = New System.Drawing.Point(10, 13)
        Me.optType2_1.Name = "optType2_1"
        Me.optType2_1.Size = New System.Drawing.Size(111, 20)
        Me.optType2_1.TabIndex = 220
        Me.optType2_1.TabStop = True
        Me.optType2_1.Text = "審査済み日"
        Me.optType2_1.UseVisualStyleBackColor = True
        '
        'optType2_2
        '
        Me.optType2_2.AutoSize = True
        Me.optType2_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType2_2.Location = New System.Drawing.Point(10, 39)
        Me.optType2_2.Name = "optType2_2"
        Me.optType2_2.Size = New System.Drawing.Size(111, 20)
        Me.optType2_2.TabIndex = 221
        Me.optType2_2.Text = "振込予定日"
        Me.optType2_2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optType1_2)
        Me.GroupBox1.Controls.Add(Me.optType1_1)
        Me.GroupBox1.Location = New System.Drawing.Point(159, 50)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(283, 36)
        Me.GroupBox1.TabIndex = 222
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optType2_3)
        Me.GroupBox2.Controls.Add(Me.optType2_2)
        Me.GroupBox2.Controls.Add(Me.optType2_1)
        Me.GroupBox2.Location = New System.Drawing.Point(450, 88)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(130, 94)
        Me.GroupBox2.TabIndex = 223
        Me.GroupBox2.TabStop = False
        '
        'optType2_3
        '
        Me.optType2_3.AutoSize = True
        Me.optType2_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType2_3.Location = New System.Drawing.Point(10, 65)
        Me.optType2_3.Name = "optType2_3"
        Me.optType2_3.Size = New System.Drawing.Size(111, 20)
        Me.optType2_3.TabIndex = 222
        Me.optType2_3.Text = "口座登録日"
        Me.optType2_3.UseVisualStyleBackColor = True
        '
        'optType1
        '
        Me.optType1.AutoSize = True
        Me.optType1.Checked = True
        Me.optType1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType1.Location = New System.Drawing.Point(6, 10)
        Me.optType1.Name = "optType1"
        Me.optType1.Size = New System.Drawing.Size(94, 20)
        Me.optType1.TabIndex = 225
        Me.optType1.TabStop = True
        Me.optType1.Text = "振込支給"
        Me.optType1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(10, 299)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(137, 29)
        Me.Label8.TabIndex = 224
        Me.Label8.Text = "支給区分"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optType3
        '
        Me.optType3.AutoSize = True
        Me.optType3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType3.Location = New System.Drawing.Point(142, 10)
        Me.optType3.Name = "optType3"
        Me.optType3.Size = New System.Drawing.Size(94, 20)
        Me.optType3.TabIndex = 227
        Me.optType3.Text = "現金支給"
        Me.optType3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optType4)
        Me.GroupBox3.Controls.Add(Me.optType3)
        Me.GroupBox3.Controls.Add(Me.optType1)
        Me.GroupBox3.Location = New System.Drawing.Point(159, 294)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(411, 36)
        Me.GroupBox3.TabIndex = 228
        Me.GroupBox3.TabStop = False
        '
        'optType4
        '
        Me.optType4.AutoSize = True
        Me.optType4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optType4.Location = New System.Drawing.Point(281, 10)
        Me.optType4.Name = "optType4"
        Me.optType4.Size = New System.Drawing.Size(58, 20)
        Me.optType4.TabIndex = 228
        Me.optType4.Text = "全て"
        Me.optType4.UseVisualStyleBackColor = True
        '
        'pnl出力分印刷
        '
        Me.pnl出力分印刷.Controls.Add(Me.Label12)
        Me.pnl出力分印刷.Controls.Add(Me.lbl支給番号)
        Me.pnl出力分印刷.Controls.Add(Me.Label14)
        Me.pnl出力分印刷.Controls.Add(Me.Label10)
        Me.pnl出力分印刷.Location = New System.Drawing.Point(581, 50)
        Me.pnl出力分印刷.Name = "pnl出力分印刷"
        Me.pnl出力分印刷.Size = New System.Drawing.Size(587, 135)
        Me.pnl出力分印刷.TabIndex = 229
        Me.pnl出力分印刷.Visible = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Location = New System.Drawing.Point(406, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(30, 29)
        Me.Label12.TabIndex = 172
        Me.Label12.Text = "の"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl支給番号
        '
        Me.lbl支給番号.BackColor = System.Drawing.Color.White
        Me.lbl支給番号.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl支給番号.Location = New System.Drawing.Point(241, 58)
        Me.lbl支給番号.Name = "lbl支給番号"
        Me.lbl支給番号.Size = New System.Drawing.Size(159, 29)
        Me.lbl支給番号.TabIndex = 170
        Me.lbl支給番号.Text = "申請書印刷"
        Me.lbl支給番号.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(62, 58)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(173, 29)
        Me.Label14.TabIndex = 169
        Me.Label14.Text = "支給番号"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Location = New System.Drawing.Point(58, 98)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(458, 29)
        Me.Label10.TabIndex = 167
        Me.Label10.Text = "世帯に対して、交付予定通知書の発行を行います。"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk1_4
        '
        Me.chk1_4.AutoSize = True
        Me.chk1_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_4.Location = New System.Drawing.Point(170, 371)
        Me.chk1_4.Name = "chk1_4"
        Me.chk1_4.Size = New System.Drawing.Size(174, 20)
        Me.chk1_4.TabIndex = 230
        Me.chk1_4.Text = "振込データ作成済み"
        Me.chk1_4.UseVisualStyleBackColor = True
        '
        'cmdRePrint
        '
        Me.cmdRePrint.Location = New System.Drawing.Point(445, 395)
        Me.cmdRePrint.Name = "cmdRePrint"
        Me.cmdRePrint.Size = New System.Drawing.Size(104, 43)
        Me.cmdRePrint.TabIndex = 231
        Me.cmdRePrint.Text = "再印刷"
        Me.cmdRePrint.UseVisualStyleBackColor = True
        Me.cmdRePrint.Visible = False
        '
        'pnl出力分印刷2
        '
        Me.pnl出力分印刷2.Location = New System.Drawing.Point(581, 287)
        Me.pnl出力分印刷2.Name = "pnl出力分印刷2"
        Me.pnl出力分印刷2.Size = New System.Drawing.Size(587, 332)
        Me.pnl出力分印刷2.TabIndex = 230
        Me.pnl出力分印刷2.Visible = False
        '
        'cmdRePreview
        '
        Me.cmdRePreview.Location = New System.Drawing.Point(445, 444)
        Me.cmdRePreview.Name = "cmdRePreview"
        Me.cmdRePreview.Size = New System.Drawing.Size(104, 43)
        Me.cmdRePreview.TabIndex = 232
        Me.cmdRePreview.Text = "再ﾌﾟﾚﾋﾞｭｰ"
        Me.cmdRePreview.UseVisualStyleBackColor = True
        Me.cmdRePreview.Visible = False
        '
        'fram発送日
        '
        Me.fram発送日.Controls.Add(Me.txt発送日)
        Me.fram発送日.Controls.Add(Me.cmdカレンダー発送日)
        Me.fram発送日.Controls.Add(Me.lbl発送日)
        Me.fram発送日.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fram発送日.Location = New System.Drawing.Point(210, -3)
        Me.fram発送日.Name = "fram発送日"
        Me.fram発送日.Size = New System.Drawing.Size(360, 50)
        Me.fram発送日.TabIndex = 233
        Me.fram発送日.TabStop = False
        '
        'txt発送日
        '
        Me.txt発送日.BackColor = System.Drawing.Color.White
        Me.txt発送日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt発送日.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt発送日.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt発送日.Location = New System.Drawing.Point(209, 16)
        Me.txt発送日.MaxLength = 15
        Me.txt発送日.Name = "txt発送日"
        Me.txt発送日.Size = New System.Drawing.Size(138, 23)
        Me.txt発送日.TabIndex = 218
        Me.txt発送日.Text = "平成19年12月13日"
        Me.txt発送日.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt発送日.WordWrap = False
        '
        'cmdカレンダー発送日
        '
        Me.cmdカレンダー発送日.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー発送日.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー発送日.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー発送日.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー発送日.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー発送日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー発送日.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー発送日.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー発送日.Location = New System.Drawing.Point(107, 9)
        Me.cmdカレンダー発送日.Name = "cmdカレンダー発送日"
        Me.cmdカレンダー発送日.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー発送日.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー発送日.TabIndex = 217
        Me.cmdカレンダー発送日.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー発送日.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー発送日.UseVisualStyleBackColor = False
        '
        'lbl発送日
        '
        Me.lbl発送日.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lbl発送日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl発送日.ForeColor = System.Drawing.Color.White
        Me.lbl発送日.Location = New System.Drawing.Point(13, 12)
        Me.lbl発送日.Name = "lbl発送日"
        Me.lbl発送日.Size = New System.Drawing.Size(88, 29)
        Me.lbl発送日.TabIndex = 216
        Me.lbl発送日.Text = "発送日"
        Me.lbl発送日.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkPDF
        '
        Me.chkPDF.AutoSize = True
        Me.chkPDF.BackColor = System.Drawing.Color.Transparent
        Me.chkPDF.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkPDF.Location = New System.Drawing.Point(301, 545)
        Me.chkPDF.Name = "chkPDF"
        Me.chkPDF.Size = New System.Drawing.Size(76, 20)
        Me.chkPDF.TabIndex = 236
        Me.chkPDF.Text = "PDF用"
        Me.chkPDF.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(12, 503)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(137, 29)
        Me.Label9.TabIndex = 234
        Me.Label9.Text = "書　　式"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkCSV
        '
        Me.chkCSV.AutoSize = True
        Me.chkCSV.BackColor = System.Drawing.Color.Transparent
        Me.chkCSV.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCSV.Location = New System.Drawing.Point(171, 545)
        Me.chkCSV.Name = "chkCSV"
        Me.chkCSV.Size = New System.Drawing.Size(119, 20)
        Me.chkCSV.TabIndex = 235
        Me.chkCSV.Text = "CSVファイル"
        Me.chkCSV.UseVisualStyleBackColor = False
        '
        'chkCName
        '
        Me.chkCName.AutoSize = True
        Me.chkCName.BackColor = System.Drawing.Color.Transparent
        Me.chkCName.Checked = True
        Me.chkCName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkCName.Location = New System.Drawing.Point(397, 545)
        Me.chkCName.Name = "chkCName"
        Me.chkCName.Size = New System.Drawing.Size(129, 20)
        Me.chkCName.TabIndex = 237
        Me.chkCName.Text = "住所市名付加"
        Me.chkCName.UseVisualStyleBackColor = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.optRepo1_2)
        Me.GroupBox4.Controls.Add(Me.optRepo1_1)
        Me.GroupBox4.Location = New System.Drawing.Point(159, 499)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(150, 36)
        Me.GroupBox4.TabIndex = 238
        Me.GroupBox4.TabStop = False
        '
        'optRepo1_2
        '
        Me.optRepo1_2.AutoSize = True
        Me.optRepo1_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optRepo1_2.Location = New System.Drawing.Point(76, 11)
        Me.optRepo1_2.Name = "optRepo1_2"
        Me.optRepo1_2.Size = New System.Drawing.Size(58, 20)
        Me.optRepo1_2.TabIndex = 1
        Me.optRepo1_2.Text = "明細"
        Me.optRepo1_2.UseVisualStyleBackColor = True
        '
        'optRepo1_1
        '
        Me.optRepo1_1.AutoSize = True
        Me.optRepo1_1.Checked = True
        Me.optRepo1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optRepo1_1.Location = New System.Drawing.Point(6, 11)
        Me.optRepo1_1.Name = "optRepo1_1"
        Me.optRepo1_1.Size = New System.Drawing.Size(58, 20)
        Me.optRepo1_1.TabIndex = 0
        Me.optRepo1_1.TabStop = True
        Me.optRepo1_1.Text = "合計"
        Me.optRepo1_1.UseVisualStyleBackColor = True
        '
        'chk1_5
        '
        Me.chk1_5.AutoSize = True
        Me.chk1_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_5.ForeColor = System.Drawing.Color.Blue
        Me.chk1_5.Location = New System.Drawing.Point(363, 346)
        Me.chk1_5.Name = "chk1_5"
        Me.chk1_5.Size = New System.Drawing.Size(198, 20)
        Me.chk1_5.TabIndex = 239
        Me.chk1_5.Text = "審査OK分(全員不支給)"
        Me.chk1_5.UseVisualStyleBackColor = True
        '
        'job_msg
        '
        Me.job_msg.BackColor = System.Drawing.Color.Transparent
        Me.job_msg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.job_msg.Cursor = System.Windows.Forms.Cursors.Default
        Me.job_msg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.job_msg.ForeColor = System.Drawing.Color.Black
        Me.job_msg.Location = New System.Drawing.Point(21, 573)
        Me.job_msg.Name = "job_msg"
        Me.job_msg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.job_msg.Size = New System.Drawing.Size(549, 23)
        Me.job_msg.TabIndex = 241
        '
        'job_bar
        '
        Me.job_bar.Location = New System.Drawing.Point(21, 597)
        Me.job_bar.Name = "job_bar"
        Me.job_bar.Size = New System.Drawing.Size(549, 16)
        Me.job_bar.TabIndex = 240
        '
        'fram支給決定日
        '
        Me.fram支給決定日.Controls.Add(Me.txt支給決定日)
        Me.fram支給決定日.Controls.Add(Me.cmdカレンダー支給決定)
        Me.fram支給決定日.Controls.Add(Me.Label11)
        Me.fram支給決定日.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.fram支給決定日.Location = New System.Drawing.Point(159, 235)
        Me.fram支給決定日.Name = "fram支給決定日"
        Me.fram支給決定日.Size = New System.Drawing.Size(418, 50)
        Me.fram支給決定日.TabIndex = 220
        Me.fram支給決定日.TabStop = False
        Me.fram支給決定日.Visible = False
        '
        'txt支給決定日
        '
        Me.txt支給決定日.BackColor = System.Drawing.Color.White
        Me.txt支給決定日.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt支給決定日.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt支給決定日.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt支給決定日.Location = New System.Drawing.Point(264, 16)
        Me.txt支給決定日.MaxLength = 15
        Me.txt支給決定日.Name = "txt支給決定日"
        Me.txt支給決定日.Size = New System.Drawing.Size(138, 23)
        Me.txt支給決定日.TabIndex = 218
        Me.txt支給決定日.Text = "平成19年12月13日"
        Me.txt支給決定日.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt支給決定日.WordWrap = False
        '
        'cmdカレンダー支給決定
        '
        Me.cmdカレンダー支給決定.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー支給決定.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.cmdカレンダー支給決定.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー支給決定.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー支給決定.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdカレンダー支給決定.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー支給決定.Image = My.Resources.Resources.カレンダー
        Me.cmdカレンダー支給決定.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー支給決定.Location = New System.Drawing.Point(162, 9)
        Me.cmdカレンダー支給決定.Name = "cmdカレンダー支給決定"
        Me.cmdカレンダー支給決定.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー支給決定.Size = New System.Drawing.Size(96, 37)
        Me.cmdカレンダー支給決定.TabIndex = 217
        Me.cmdカレンダー支給決定.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー支給決定.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー支給決定.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(13, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(137, 29)
        Me.Label11.TabIndex = 216
        Me.Label11.Text = "支給決定日"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(445, 493)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(104, 43)
        Me.cmdTest.TabIndex = 243
        Me.cmdTest.Text = "ﾃｽﾄ出力"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'chk1_6
        '
        Me.chk1_6.AutoSize = True
        Me.chk1_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk1_6.ForeColor = System.Drawing.Color.Blue
        Me.chk1_6.Location = New System.Drawing.Point(363, 371)
        Me.chk1_6.Name = "chk1_6"
        Me.chk1_6.Size = New System.Drawing.Size(181, 20)
        Me.chk1_6.TabIndex = 244
        Me.chk1_6.Text = "審査OK分(現金支給)"
        Me.chk1_6.UseVisualStyleBackColor = True
        Me.chk1_6.Visible = False
        '
        'frm交付決定書印刷
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(592, 688)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk1_5)
        Me.Controls.Add(Me.chkCName)
        Me.Controls.Add(Me.chkPDF)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.pnl出力分印刷)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cmdRePreview)
        Me.Controls.Add(Me.cmdRePrint)
        Me.Controls.Add(Me.chk1_6)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.pnl出力分印刷2)
        Me.Controls.Add(Me.fram支給決定日)
        Me.Controls.Add(Me.job_msg)
        Me.Controls.Add(Me.job_bar)
        Me.Controls.Add(Me.chkCSV)
        Me.Controls.Add(Me.fram発送日)
        Me.Controls.Add(Me.chk1_4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.fram振込予定日)
        Me.Controls.Add(Me.cmdPreview)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmd戻る)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdカレンダー終了)
        Me.Controls.Add(Me.cmdカレンダー開始)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txt日付終了)
        Me.Controls.Add(Me.txt日付開始)
        Me.Controls.Add(Me.chk2_2)
        Me.Controls.Add(Me.chk2_1)
        Me.Controls.Add(Me.chk1_3)
        Me.Controls.Add(Me.chk1_2)
        Me.Controls.Add(Me.chk1_1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.KeyPreview = True
        Me.Name = "frm交付決定書印刷"
        Me.Text = cTitle
        Me.fram振込予定日.ResumeLayout(False)
        Me.fram振込予定日.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnl出力分印刷.ResumeLayout(False)
        Me.fram発送日.ResumeLayout(False)
        Me.fram発送日.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.fram支給決定日.ResumeLayout(False)
        Me.fram支給決定日.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
