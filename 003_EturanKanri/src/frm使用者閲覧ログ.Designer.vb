<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm使用者閲覧ログ
#Region "Windows フォーム デザイナで生成されたコード "

    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents eltログ As GrapeCity.Win.ElTabelle.Sheet
    Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdログ表示 As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
    Public WithEvents cmd帳票出力 As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
    Public WithEvents cmd詳細ログ表示 As System.Windows.Forms.Button
    Public WithEvents cmd名簿閲覧状況出力 As System.Windows.Forms.Button
    Public WithEvents btn_公表帳表 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm使用者閲覧ログ))
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt日付終了 = New System.Windows.Forms.TextBox
        Me.txt日付開始 = New System.Windows.Forms.TextBox
        Me.eltログ = New GrapeCity.Win.ElTabelle.Sheet
        Me.cmdログ表示 = New System.Windows.Forms.Button
        Me.cmd名簿閲覧状況出力 = New System.Windows.Forms.Button
        Me.cmd詳細ログ表示 = New System.Windows.Forms.Button
        Me.cmdカレンダー終了 = New System.Windows.Forms.Button
        Me.cmd帳票出力 = New System.Windows.Forms.Button
        Me.cmdカレンダー開始 = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.btn_公表帳表 = New System.Windows.Forms.Button
        CType(Me.eltログ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 122
        Me.Label2.Text = "表示範囲"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(328, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 117
        Me.Label1.Text = "～"
        '
        'txt日付終了
        '
        Me.txt日付終了.BackColor = System.Drawing.Color.White
        Me.txt日付終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付終了.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付終了.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt日付終了.Location = New System.Drawing.Point(449, 26)
        Me.txt日付終了.MaxLength = 15
        Me.txt日付終了.Name = "txt日付終了"
        Me.txt日付終了.Size = New System.Drawing.Size(138, 23)
        Me.txt日付終了.TabIndex = 3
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
        Me.txt日付開始.Location = New System.Drawing.Point(187, 26)
        Me.txt日付開始.MaxLength = 15
        Me.txt日付開始.Name = "txt日付開始"
        Me.txt日付開始.Size = New System.Drawing.Size(138, 23)
        Me.txt日付開始.TabIndex = 1
        Me.txt日付開始.Text = "平成19年12月13日"
        Me.txt日付開始.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付開始.WordWrap = False
        '
        'eltログ
        '
        Me.eltログ.Data = CType(resources.GetObject("eltログ.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.eltログ.Location = New System.Drawing.Point(10, 80)
        Me.eltログ.Name = "eltログ"
        Me.eltログ.Size = New System.Drawing.Size(999, 527)
        Me.eltログ.TabIndex = 6
        '
        'cmdログ表示
        '
        Me.cmdログ表示.BackColor = System.Drawing.Color.White
        Me.cmdログ表示.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_青044_
        Me.cmdログ表示.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdログ表示.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdログ表示.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdログ表示.Image = CType(resources.GetObject("cmdログ表示.Image"), System.Drawing.Image)
        Me.cmdログ表示.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdログ表示.Location = New System.Drawing.Point(615, 18)
        Me.cmdログ表示.Name = "cmdログ表示"
        Me.cmdログ表示.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdログ表示.Size = New System.Drawing.Size(198, 44)
        Me.cmdログ表示.TabIndex = 4
        Me.cmdログ表示.Text = "指定範囲のログを表示"
        Me.cmdログ表示.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdログ表示.UseVisualStyleBackColor = False
        '
        'cmd名簿閲覧状況出力
        '
        Me.cmd名簿閲覧状況出力.BackColor = System.Drawing.Color.White
        Me.cmd名簿閲覧状況出力.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_青044_
        Me.cmd名簿閲覧状況出力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd名簿閲覧状況出力.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd名簿閲覧状況出力.Enabled = False
        Me.cmd名簿閲覧状況出力.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd名簿閲覧状況出力.Image = Global.EturanKanri.My.Resources.Resources.プリンタ
        Me.cmd名簿閲覧状況出力.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd名簿閲覧状況出力.Location = New System.Drawing.Point(190, 623)
        Me.cmd名簿閲覧状況出力.Name = "cmd名簿閲覧状況出力"
        Me.cmd名簿閲覧状況出力.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd名簿閲覧状況出力.Size = New System.Drawing.Size(152, 44)
        Me.cmd名簿閲覧状況出力.TabIndex = 123
        Me.cmd名簿閲覧状況出力.Text = "     名簿閲覧状況      一覧表出力"
        Me.cmd名簿閲覧状況出力.UseVisualStyleBackColor = False
        '
        'cmd詳細ログ表示
        '
        Me.cmd詳細ログ表示.BackColor = System.Drawing.Color.White
        Me.cmd詳細ログ表示.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_青044_
        Me.cmd詳細ログ表示.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd詳細ログ表示.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd詳細ログ表示.Enabled = False
        Me.cmd詳細ログ表示.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd詳細ログ表示.Image = CType(resources.GetObject("cmd詳細ログ表示.Image"), System.Drawing.Image)
        Me.cmd詳細ログ表示.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd詳細ログ表示.Location = New System.Drawing.Point(870, 19)
        Me.cmd詳細ログ表示.Name = "cmd詳細ログ表示"
        Me.cmd詳細ログ表示.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd詳細ログ表示.Size = New System.Drawing.Size(139, 44)
        Me.cmd詳細ログ表示.TabIndex = 5
        Me.cmd詳細ログ表示.Text = "詳細ログ表示"
        Me.cmd詳細ログ表示.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd詳細ログ表示.UseVisualStyleBackColor = False
        '
        'cmdカレンダー終了
        '
        Me.cmdカレンダー終了.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー終了.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_水044_
        Me.cmdカレンダー終了.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー終了.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー終了.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー終了.Image = CType(resources.GetObject("cmdカレンダー終了.Image"), System.Drawing.Image)
        Me.cmdカレンダー終了.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー終了.Location = New System.Drawing.Point(349, 18)
        Me.cmdカレンダー終了.Name = "cmdカレンダー終了"
        Me.cmdカレンダー終了.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー終了.Size = New System.Drawing.Size(94, 44)
        Me.cmdカレンダー終了.TabIndex = 2
        Me.cmdカレンダー終了.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー終了.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー終了.UseVisualStyleBackColor = False
        '
        'cmd帳票出力
        '
        Me.cmd帳票出力.BackColor = System.Drawing.Color.White
        Me.cmd帳票出力.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_青044_
        Me.cmd帳票出力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd帳票出力.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd帳票出力.Enabled = False
        Me.cmd帳票出力.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd帳票出力.Image = Global.EturanKanri.My.Resources.Resources.プリンタ
        Me.cmd帳票出力.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd帳票出力.Location = New System.Drawing.Point(10, 623)
        Me.cmd帳票出力.Name = "cmd帳票出力"
        Me.cmd帳票出力.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd帳票出力.Size = New System.Drawing.Size(152, 44)
        Me.cmd帳票出力.TabIndex = 7
        Me.cmd帳票出力.Text = "公示用帳票出力"
        Me.cmd帳票出力.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd帳票出力.UseVisualStyleBackColor = False
        '
        'cmdカレンダー開始
        '
        Me.cmdカレンダー開始.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー開始.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_水044_
        Me.cmdカレンダー開始.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー開始.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdカレンダー開始.Image = CType(resources.GetObject("cmdカレンダー開始.Image"), System.Drawing.Image)
        Me.cmdカレンダー開始.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー開始.Location = New System.Drawing.Point(87, 19)
        Me.cmdカレンダー開始.Name = "cmdカレンダー開始"
        Me.cmdカレンダー開始.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdカレンダー開始.Size = New System.Drawing.Size(94, 44)
        Me.cmdカレンダー開始.TabIndex = 0
        Me.cmdカレンダー開始.Text = "ｶﾚﾝﾀﾞｰ"
        Me.cmdカレンダー開始.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー開始.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_青044_
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = Global.EturanKanri.My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(921, 623)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(88, 44)
        Me.cmd戻る.TabIndex = 8
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'btn_公表帳表
        '
        Me.btn_公表帳表.BackColor = System.Drawing.Color.White
        Me.btn_公表帳表.BackgroundImage = Global.EturanKanri.My.Resources.Resources.管理ボタン背景_青044_
        Me.btn_公表帳表.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn_公表帳表.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_公表帳表.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_公表帳表.Image = Global.EturanKanri.My.Resources.Resources.プリンタ
        Me.btn_公表帳表.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_公表帳表.Location = New System.Drawing.Point(694, 623)
        Me.btn_公表帳表.Name = "btn_公表帳表"
        Me.btn_公表帳表.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_公表帳表.Size = New System.Drawing.Size(152, 44)
        Me.btn_公表帳表.TabIndex = 124
        Me.btn_公表帳表.Text = "公表　帳票出力"
        Me.btn_公表帳表.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_公表帳表.UseVisualStyleBackColor = False
        Me.btn_公表帳表.Visible = False
        '
        'frm使用者閲覧ログ
        '
        Me.AcceptButton = Me.cmdログ表示
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1018, 679)
        Me.Controls.Add(Me.btn_公表帳表)
        Me.Controls.Add(Me.cmd名簿閲覧状況出力)
        Me.Controls.Add(Me.cmd詳細ログ表示)
        Me.Controls.Add(Me.eltログ)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdカレンダー終了)
        Me.Controls.Add(Me.cmd帳票出力)
        Me.Controls.Add(Me.cmdカレンダー開始)
        Me.Controls.Add(Me.cmdログ表示)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt日付終了)
        Me.Controls.Add(Me.txt日付開始)
        Me.Controls.Add(Me.cmd戻る)
        Me.MaximizeBox = False
        Me.Name = "frm使用者閲覧ログ"
        Me.Text = "使用者閲覧ログ"
        CType(Me.eltログ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
