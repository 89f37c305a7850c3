Partial Class frm閲覧名簿抄本出力
    Inherits frmベース

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm閲覧名簿抄本出力))
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chk抽出開始位置指定 = New System.Windows.Forms.CheckBox()
        Me.txt抽出開始行 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt抽出開始ページ = New System.Windows.Forms.TextBox()
        Me.chk抹消者を除く = New System.Windows.Forms.CheckBox()
        Me.opt抽出人数_限定あり = New System.Windows.Forms.RadioButton()
        Me.opt抽出人数_限定なし = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chk死亡者を除く = New System.Windows.Forms.CheckBox()
        Me.chk転出者を除く = New System.Windows.Forms.CheckBox()
        Me.chk初めて = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt抽出人数 = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.opt性別_女性のみ = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.opt性別_限定なし = New System.Windows.Forms.RadioButton()
        Me.opt性別_男性のみ = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt登録番号 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt抽出結果人数 = New System.Windows.Forms.TextBox()
        Me.pnl名簿区分 = New System.Windows.Forms.Panel()
        Me.opt名簿区分_国民投票 = New System.Windows.Forms.RadioButton()
        Me.opt名簿区分_通常選挙 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.opt抽出方式_抄本 = New System.Windows.Forms.RadioButton()
        Me.cmdPDF出力 = New System.Windows.Forms.Button()
        Me.dgv名簿 = New System.Windows.Forms.DataGridView()
        Me.住民コード = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.性別 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.生年月日 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.住所 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.備考 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdプレビュー = New System.Windows.Forms.Button()
        Me.cmd検索 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.opt抽出方式_個人 = New System.Windows.Forms.RadioButton()
        Me.cmd終了 = New System.Windows.Forms.Button()
        Me.txtカナ氏名 = New System.Windows.Forms.TextBox()
        Me.chk閲覧対象者全部 = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmd町丁目 = New System.Windows.Forms.Button()
        Me.cmd投票区 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.opt生年月日_限定あり = New System.Windows.Forms.RadioButton()
        Me.opt生年月日_限定なし = New System.Windows.Forms.RadioButton()
        Me.txt生年月日To = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt生年月日From = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.opt抽出条件_住民コード = New System.Windows.Forms.RadioButton()
        Me.txt生年月日_個人 = New System.Windows.Forms.TextBox()
        Me.chk同一世帯 = New System.Windows.Forms.CheckBox()
        Me.opt抽出条件_カナ氏名 = New System.Windows.Forms.RadioButton()
        Me.txt住民コード = New System.Windows.Forms.TextBox()
        Me.elt名簿 = New GrapeCity.Win.ElTabelle.Sheet()
        Me.pnl個人 = New System.Windows.Forms.Panel()
        Me.pnl抄本 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.pnl一覧 = New System.Windows.Forms.Panel()
        Me.txtTime = New System.Windows.Forms.TextBox()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnl名簿区分.SuspendLayout()
        CType(Me.dgv名簿, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.elt名簿, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl個人.SuspendLayout()
        Me.pnl抄本.SuspendLayout()
        Me.pnl一覧.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.chk抽出開始位置指定)
        Me.Panel5.Controls.Add(Me.txt抽出開始行)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.txt抽出開始ページ)
        Me.Panel5.Controls.Add(Me.chk抹消者を除く)
        Me.Panel5.Controls.Add(Me.opt抽出人数_限定あり)
        Me.Panel5.Controls.Add(Me.opt抽出人数_限定なし)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Controls.Add(Me.chk死亡者を除く)
        Me.Panel5.Controls.Add(Me.chk転出者を除く)
        Me.Panel5.Controls.Add(Me.chk初めて)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.txt抽出人数)
        Me.Panel5.Location = New System.Drawing.Point(24, 229)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1132, 101)
        Me.Panel5.TabIndex = 71
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(969, 73)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 60
        Me.Label9.Text = "行目から"
        '
        'chk抽出開始位置指定
        '
        Me.chk抽出開始位置指定.AutoSize = True
        Me.chk抽出開始位置指定.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk抽出開始位置指定.Location = New System.Drawing.Point(608, 71)
        Me.chk抽出開始位置指定.Name = "chk抽出開始位置指定"
        Me.chk抽出開始位置指定.Size = New System.Drawing.Size(129, 20)
        Me.chk抽出開始位置指定.TabIndex = 59
        Me.chk抽出開始位置指定.Text = "開始位置指定"
        Me.chk抽出開始位置指定.UseVisualStyleBackColor = True
        '
        'txt抽出開始行
        '
        Me.txt抽出開始行.Enabled = False
        Me.txt抽出開始行.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt抽出開始行.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt抽出開始行.Location = New System.Drawing.Point(897, 68)
        Me.txt抽出開始行.Name = "txt抽出開始行"
        Me.txt抽出開始行.Size = New System.Drawing.Size(66, 23)
        Me.txt抽出開始行.TabIndex = 57
        Me.txt抽出開始行.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(832, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 16)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "ページ"
        '
        'txt抽出開始ページ
        '
        Me.txt抽出開始ページ.Enabled = False
        Me.txt抽出開始ページ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt抽出開始ページ.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt抽出開始ページ.Location = New System.Drawing.Point(760, 68)
        Me.txt抽出開始ページ.Name = "txt抽出開始ページ"
        Me.txt抽出開始ページ.Size = New System.Drawing.Size(66, 23)
        Me.txt抽出開始ページ.TabIndex = 55
        Me.txt抽出開始ページ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chk抹消者を除く
        '
        Me.chk抹消者を除く.AutoSize = True
        Me.chk抹消者を除く.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk抹消者を除く.Location = New System.Drawing.Point(111, 9)
        Me.chk抹消者を除く.Name = "chk抹消者を除く"
        Me.chk抹消者を除く.Size = New System.Drawing.Size(117, 20)
        Me.chk抹消者を除く.TabIndex = 54
        Me.chk抹消者を除く.Text = "抹消者を除く"
        Me.chk抹消者を除く.UseVisualStyleBackColor = True
        '
        'opt抽出人数_限定あり
        '
        Me.opt抽出人数_限定あり.AutoSize = True
        Me.opt抽出人数_限定あり.Checked = True
        Me.opt抽出人数_限定あり.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt抽出人数_限定あり.Location = New System.Drawing.Point(224, 68)
        Me.opt抽出人数_限定あり.Name = "opt抽出人数_限定あり"
        Me.opt抽出人数_限定あり.Size = New System.Drawing.Size(122, 20)
        Me.opt抽出人数_限定あり.TabIndex = 53
        Me.opt抽出人数_限定あり.TabStop = True
        Me.opt抽出人数_限定あり.Text = "人数指定する"
        Me.opt抽出人数_限定あり.UseVisualStyleBackColor = True
        '
        'opt抽出人数_限定なし
        '
        Me.opt抽出人数_限定なし.AutoSize = True
        Me.opt抽出人数_限定なし.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt抽出人数_限定なし.Location = New System.Drawing.Point(111, 68)
        Me.opt抽出人数_限定なし.Name = "opt抽出人数_限定なし"
        Me.opt抽出人数_限定なし.Size = New System.Drawing.Size(102, 20)
        Me.opt抽出人数_限定なし.TabIndex = 52
        Me.opt抽出人数_限定なし.Text = "限定しない"
        Me.opt抽出人数_限定なし.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(23, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "その他"
        '
        'chk死亡者を除く
        '
        Me.chk死亡者を除く.AutoSize = True
        Me.chk死亡者を除く.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk死亡者を除く.Location = New System.Drawing.Point(301, 9)
        Me.chk死亡者を除く.Name = "chk死亡者を除く"
        Me.chk死亡者を除く.Size = New System.Drawing.Size(117, 20)
        Me.chk死亡者を除く.TabIndex = 11
        Me.chk死亡者を除く.Text = "死亡者を除く"
        Me.ToolTip1.SetToolTip(Me.chk死亡者を除く, "国籍喪失、失踪宣告の者も表示されません（国民投票は失踪宣告は表示されます）")
        Me.chk死亡者を除く.UseVisualStyleBackColor = True
        '
        'chk転出者を除く
        '
        Me.chk転出者を除く.AutoSize = True
        Me.chk転出者を除く.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk転出者を除く.Location = New System.Drawing.Point(445, 9)
        Me.chk転出者を除く.Name = "chk転出者を除く"
        Me.chk転出者を除く.Size = New System.Drawing.Size(117, 20)
        Me.chk転出者を除く.TabIndex = 34
        Me.chk転出者を除く.Text = "転出者を除く"
        Me.chk転出者を除く.UseVisualStyleBackColor = True
        '
        'chk初めて
        '
        Me.chk初めて.AutoSize = True
        Me.chk初めて.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk初めて.Location = New System.Drawing.Point(111, 34)
        Me.chk初めて.Name = "chk初めて"
        Me.chk初めて.Size = New System.Drawing.Size(208, 20)
        Me.chk初めて.TabIndex = 35
        Me.chk初めて.Text = "初めて名簿に載った人のみ"
        Me.chk初めて.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(23, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 16)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "抽出人数"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(500, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 16)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "人"
        '
        'txt抽出人数
        '
        Me.txt抽出人数.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt抽出人数.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt抽出人数.Location = New System.Drawing.Point(374, 66)
        Me.txt抽出人数.Name = "txt抽出人数"
        Me.txt抽出人数.Size = New System.Drawing.Size(120, 23)
        Me.txt抽出人数.TabIndex = 39
        Me.txt抽出人数.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.opt性別_女性のみ)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.opt性別_限定なし)
        Me.Panel4.Controls.Add(Me.opt性別_男性のみ)
        Me.Panel4.Location = New System.Drawing.Point(24, 198)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1132, 26)
        Me.Panel4.TabIndex = 70
        '
        'opt性別_女性のみ
        '
        Me.opt性別_女性のみ.AutoSize = True
        Me.opt性別_女性のみ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt性別_女性のみ.Location = New System.Drawing.Point(324, 3)
        Me.opt性別_女性のみ.Name = "opt性別_女性のみ"
        Me.opt性別_女性のみ.Size = New System.Drawing.Size(89, 20)
        Me.opt性別_女性のみ.TabIndex = 32
        Me.opt性別_女性のみ.Text = "女性のみ"
        Me.opt性別_女性のみ.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(23, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 16)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "性別"
        '
        'opt性別_限定なし
        '
        Me.opt性別_限定なし.AutoSize = True
        Me.opt性別_限定なし.Checked = True
        Me.opt性別_限定なし.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt性別_限定なし.Location = New System.Drawing.Point(111, 3)
        Me.opt性別_限定なし.Name = "opt性別_限定なし"
        Me.opt性別_限定なし.Size = New System.Drawing.Size(102, 20)
        Me.opt性別_限定なし.TabIndex = 26
        Me.opt性別_限定なし.TabStop = True
        Me.opt性別_限定なし.Text = "限定しない"
        Me.opt性別_限定なし.UseVisualStyleBackColor = True
        '
        'opt性別_男性のみ
        '
        Me.opt性別_男性のみ.AutoSize = True
        Me.opt性別_男性のみ.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt性別_男性のみ.Location = New System.Drawing.Point(224, 3)
        Me.opt性別_男性のみ.Name = "opt性別_男性のみ"
        Me.opt性別_男性のみ.Size = New System.Drawing.Size(89, 20)
        Me.opt性別_男性のみ.TabIndex = 31
        Me.opt性別_男性のみ.Text = "男性のみ"
        Me.opt性別_男性のみ.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 120)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(163, 19)
        Me.Label13.TabIndex = 69
        Me.Label13.Text = "出力条件オプション"
        '
        'txt登録番号
        '
        Me.txt登録番号.BackColor = System.Drawing.Color.LightBlue
        Me.txt登録番号.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt登録番号.Location = New System.Drawing.Point(455, 4)
        Me.txt登録番号.Name = "txt登録番号"
        Me.txt登録番号.ReadOnly = True
        Me.txt登録番号.Size = New System.Drawing.Size(116, 23)
        Me.txt登録番号.TabIndex = 55
        Me.txt登録番号.Text = "20180604-3"
        Me.txt登録番号.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(370, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 19)
        Me.Label12.TabIndex = 68
        Me.Label12.Text = "登録番号"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(1199, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 16)
        Me.Label11.TabIndex = 66
        Me.Label11.Text = "人"
        '
        'txt抽出結果人数
        '
        Me.txt抽出結果人数.BackColor = System.Drawing.SystemColors.Window
        Me.txt抽出結果人数.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt抽出結果人数.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt抽出結果人数.Location = New System.Drawing.Point(1073, 6)
        Me.txt抽出結果人数.Name = "txt抽出結果人数"
        Me.txt抽出結果人数.ReadOnly = True
        Me.txt抽出結果人数.Size = New System.Drawing.Size(120, 28)
        Me.txt抽出結果人数.TabIndex = 67
        Me.txt抽出結果人数.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnl名簿区分
        '
        Me.pnl名簿区分.Controls.Add(Me.opt名簿区分_国民投票)
        Me.pnl名簿区分.Controls.Add(Me.opt名簿区分_通常選挙)
        Me.pnl名簿区分.Location = New System.Drawing.Point(591, 4)
        Me.pnl名簿区分.Name = "pnl名簿区分"
        Me.pnl名簿区分.Size = New System.Drawing.Size(239, 34)
        Me.pnl名簿区分.TabIndex = 72
        '
        'opt名簿区分_国民投票
        '
        Me.opt名簿区分_国民投票.AutoSize = True
        Me.opt名簿区分_国民投票.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt名簿区分_国民投票.Location = New System.Drawing.Point(118, 3)
        Me.opt名簿区分_国民投票.Name = "opt名簿区分_国民投票"
        Me.opt名簿区分_国民投票.Size = New System.Drawing.Size(94, 20)
        Me.opt名簿区分_国民投票.TabIndex = 1
        Me.opt名簿区分_国民投票.Text = "国民投票"
        Me.opt名簿区分_国民投票.UseVisualStyleBackColor = True
        '
        'opt名簿区分_通常選挙
        '
        Me.opt名簿区分_通常選挙.AutoSize = True
        Me.opt名簿区分_通常選挙.Checked = True
        Me.opt名簿区分_通常選挙.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt名簿区分_通常選挙.Location = New System.Drawing.Point(3, 3)
        Me.opt名簿区分_通常選挙.Name = "opt名簿区分_通常選挙"
        Me.opt名簿区分_通常選挙.Size = New System.Drawing.Size(94, 20)
        Me.opt名簿区分_通常選挙.TabIndex = 0
        Me.opt名簿区分_通常選挙.TabStop = True
        Me.opt名簿区分_通常選挙.Text = "通常選挙"
        Me.opt名簿区分_通常選挙.UseVisualStyleBackColor = True
        '
        'opt抽出方式_抄本
        '
        Me.opt抽出方式_抄本.AutoSize = True
        Me.opt抽出方式_抄本.Checked = True
        Me.opt抽出方式_抄本.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt抽出方式_抄本.Location = New System.Drawing.Point(3, 3)
        Me.opt抽出方式_抄本.Name = "opt抽出方式_抄本"
        Me.opt抽出方式_抄本.Size = New System.Drawing.Size(67, 23)
        Me.opt抽出方式_抄本.TabIndex = 64
        Me.opt抽出方式_抄本.TabStop = True
        Me.opt抽出方式_抄本.Text = "抄本"
        Me.opt抽出方式_抄本.UseVisualStyleBackColor = True
        '
        'cmdPDF出力
        '
        Me.cmdPDF出力.BackColor = System.Drawing.Color.LightGreen
        Me.cmdPDF出力.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdPDF出力.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPDF出力.Location = New System.Drawing.Point(976, 70)
        Me.cmdPDF出力.Name = "cmdPDF出力"
        Me.cmdPDF出力.Size = New System.Drawing.Size(124, 50)
        Me.cmdPDF出力.TabIndex = 61
        Me.cmdPDF出力.Text = "PDF出力"
        Me.cmdPDF出力.UseVisualStyleBackColor = False
        '
        'dgv名簿
        '
        Me.dgv名簿.AllowUserToAddRows = False
        Me.dgv名簿.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv名簿.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv名簿.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv名簿.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.住民コード, Me.Column1, Me.氏名, Me.性別, Me.生年月日, Me.住所, Me.備考})
        Me.dgv名簿.Location = New System.Drawing.Point(3, 37)
        Me.dgv名簿.Name = "dgv名簿"
        Me.dgv名簿.ReadOnly = True
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopRight
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgv名簿.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgv名簿.RowHeadersWidth = 56
        Me.dgv名簿.RowTemplate.Height = 21
        Me.dgv名簿.Size = New System.Drawing.Size(1222, 180)
        Me.dgv名簿.TabIndex = 62
        '
        '住民コード
        '
        Me.住民コード.HeaderText = "住民コード"
        Me.住民コード.Name = "住民コード"
        Me.住民コード.ReadOnly = True
        Me.住民コード.Width = 110
        '
        'Column1
        '
        Me.Column1.HeaderText = "カナ氏名"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        '氏名
        '
        Me.氏名.HeaderText = "氏名"
        Me.氏名.Name = "氏名"
        Me.氏名.ReadOnly = True
        Me.氏名.Width = 200
        '
        '性別
        '
        Me.性別.HeaderText = "性別"
        Me.性別.Name = "性別"
        Me.性別.ReadOnly = True
        Me.性別.Width = 60
        '
        '生年月日
        '
        Me.生年月日.HeaderText = "生年月日"
        Me.生年月日.Name = "生年月日"
        Me.生年月日.ReadOnly = True
        Me.生年月日.Width = 130
        '
        '住所
        '
        Me.住所.HeaderText = "住所"
        Me.住所.Name = "住所"
        Me.住所.ReadOnly = True
        Me.住所.Width = 300
        '
        '備考
        '
        Me.備考.HeaderText = "備考"
        Me.備考.Name = "備考"
        Me.備考.ReadOnly = True
        Me.備考.Width = 400
        '
        'cmdプレビュー
        '
        Me.cmdプレビュー.BackColor = System.Drawing.Color.LightGreen
        Me.cmdプレビュー.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdプレビュー.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdプレビュー.Location = New System.Drawing.Point(976, 6)
        Me.cmdプレビュー.Name = "cmdプレビュー"
        Me.cmdプレビュー.Size = New System.Drawing.Size(124, 50)
        Me.cmdプレビュー.TabIndex = 60
        Me.cmdプレビュー.Text = "プレビュー"
        Me.cmdプレビュー.UseVisualStyleBackColor = False
        '
        'cmd検索
        '
        Me.cmd検索.BackColor = System.Drawing.Color.Gold
        Me.cmd検索.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmd検索.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd検索.Location = New System.Drawing.Point(836, 6)
        Me.cmd検索.Name = "cmd検索"
        Me.cmd検索.Size = New System.Drawing.Size(124, 50)
        Me.cmd検索.TabIndex = 59
        Me.cmd検索.Text = "検索"
        Me.cmd検索.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(991, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 16)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "抽出人数"
        '
        'opt抽出方式_個人
        '
        Me.opt抽出方式_個人.AutoSize = True
        Me.opt抽出方式_個人.Checked = True
        Me.opt抽出方式_個人.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt抽出方式_個人.Location = New System.Drawing.Point(3, 3)
        Me.opt抽出方式_個人.Name = "opt抽出方式_個人"
        Me.opt抽出方式_個人.Size = New System.Drawing.Size(186, 23)
        Me.opt抽出方式_個人.TabIndex = 63
        Me.opt抽出方式_個人.TabStop = True
        Me.opt抽出方式_個人.Text = "個人（登録の有無）"
        Me.opt抽出方式_個人.UseVisualStyleBackColor = True
        '
        'cmd終了
        '
        Me.cmd終了.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmd終了.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmd終了.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd終了.Location = New System.Drawing.Point(1113, 6)
        Me.cmd終了.Name = "cmd終了"
        Me.cmd終了.Size = New System.Drawing.Size(124, 50)
        Me.cmd終了.TabIndex = 54
        Me.cmd終了.Text = "終了"
        Me.cmd終了.UseVisualStyleBackColor = False
        '
        'txtカナ氏名
        '
        Me.txtカナ氏名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtカナ氏名.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtカナ氏名.Location = New System.Drawing.Point(114, 43)
        Me.txtカナ氏名.Name = "txtカナ氏名"
        Me.txtカナ氏名.Size = New System.Drawing.Size(181, 23)
        Me.txtカナ氏名.TabIndex = 23
        Me.txtカナ氏名.Text = "あ"
        '
        'chk閲覧対象者全部
        '
        Me.chk閲覧対象者全部.AutoSize = True
        Me.chk閲覧対象者全部.Checked = True
        Me.chk閲覧対象者全部.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk閲覧対象者全部.Location = New System.Drawing.Point(11, 13)
        Me.chk閲覧対象者全部.Name = "chk閲覧対象者全部"
        Me.chk閲覧対象者全部.Size = New System.Drawing.Size(139, 20)
        Me.chk閲覧対象者全部.TabIndex = 2
        Me.chk閲覧対象者全部.Text = "閲覧対象者全部"
        Me.chk閲覧対象者全部.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chk閲覧対象者全部)
        Me.Panel2.Controls.Add(Me.cmd町丁目)
        Me.Panel2.Controls.Add(Me.cmd投票区)
        Me.Panel2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel2.Location = New System.Drawing.Point(24, 32)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(633, 76)
        Me.Panel2.TabIndex = 57
        '
        'cmd町丁目
        '
        Me.cmd町丁目.BackColor = System.Drawing.Color.Azure
        Me.cmd町丁目.Location = New System.Drawing.Point(450, 13)
        Me.cmd町丁目.Name = "cmd町丁目"
        Me.cmd町丁目.Size = New System.Drawing.Size(160, 40)
        Me.cmd町丁目.TabIndex = 1
        Me.cmd町丁目.Text = "住所（一部選択）"
        Me.cmd町丁目.UseVisualStyleBackColor = False
        '
        'cmd投票区
        '
        Me.cmd投票区.BackColor = System.Drawing.Color.Azure
        Me.cmd投票区.Location = New System.Drawing.Point(256, 13)
        Me.cmd投票区.Name = "cmd投票区"
        Me.cmd投票区.Size = New System.Drawing.Size(160, 40)
        Me.cmd投票区.TabIndex = 0
        Me.cmd投票区.Text = "投票区（一部選択）"
        Me.cmd投票区.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.opt生年月日_限定あり)
        Me.Panel3.Controls.Add(Me.opt生年月日_限定なし)
        Me.Panel3.Controls.Add(Me.txt生年月日To)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.txt生年月日From)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(24, 148)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1132, 46)
        Me.Panel3.TabIndex = 58
        '
        'opt生年月日_限定あり
        '
        Me.opt生年月日_限定あり.AutoSize = True
        Me.opt生年月日_限定あり.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt生年月日_限定あり.Location = New System.Drawing.Point(224, 10)
        Me.opt生年月日_限定あり.Name = "opt生年月日_限定あり"
        Me.opt生年月日_限定あり.Size = New System.Drawing.Size(122, 20)
        Me.opt生年月日_限定あり.TabIndex = 49
        Me.opt生年月日_限定あり.Text = "範囲指定する"
        Me.opt生年月日_限定あり.UseVisualStyleBackColor = True
        '
        'opt生年月日_限定なし
        '
        Me.opt生年月日_限定なし.AutoSize = True
        Me.opt生年月日_限定なし.Checked = True
        Me.opt生年月日_限定なし.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt生年月日_限定なし.Location = New System.Drawing.Point(111, 10)
        Me.opt生年月日_限定なし.Name = "opt生年月日_限定なし"
        Me.opt生年月日_限定なし.Size = New System.Drawing.Size(102, 20)
        Me.opt生年月日_限定なし.TabIndex = 48
        Me.opt生年月日_限定なし.TabStop = True
        Me.opt生年月日_限定なし.Text = "限定しない"
        Me.opt生年月日_限定なし.UseVisualStyleBackColor = True
        '
        'txt生年月日To
        '
        Me.txt生年月日To.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt生年月日To.Location = New System.Drawing.Point(606, 10)
        Me.txt生年月日To.Name = "txt生年月日To"
        Me.txt生年月日To.Size = New System.Drawing.Size(181, 23)
        Me.txt生年月日To.TabIndex = 29
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(565, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 21)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "～"
        '
        'txt生年月日From
        '
        Me.txt生年月日From.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt生年月日From.Location = New System.Drawing.Point(374, 10)
        Me.txt生年月日From.Name = "txt生年月日From"
        Me.txt生年月日From.Size = New System.Drawing.Size(181, 23)
        Me.txt生年月日From.TabIndex = 27
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(23, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "生年月日"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtカナ氏名)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.opt抽出条件_住民コード)
        Me.Panel1.Controls.Add(Me.txt生年月日_個人)
        Me.Panel1.Controls.Add(Me.chk同一世帯)
        Me.Panel1.Controls.Add(Me.opt抽出条件_カナ氏名)
        Me.Panel1.Controls.Add(Me.txt住民コード)
        Me.Panel1.Location = New System.Drawing.Point(25, 32)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(614, 106)
        Me.Panel1.TabIndex = 56
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "生年月日"
        '
        'opt抽出条件_住民コード
        '
        Me.opt抽出条件_住民コード.AutoSize = True
        Me.opt抽出条件_住民コード.Checked = True
        Me.opt抽出条件_住民コード.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt抽出条件_住民コード.Location = New System.Drawing.Point(9, 14)
        Me.opt抽出条件_住民コード.Name = "opt抽出条件_住民コード"
        Me.opt抽出条件_住民コード.Size = New System.Drawing.Size(99, 20)
        Me.opt抽出条件_住民コード.TabIndex = 19
        Me.opt抽出条件_住民コード.TabStop = True
        Me.opt抽出条件_住民コード.Text = "住民コード"
        Me.opt抽出条件_住民コード.UseVisualStyleBackColor = True
        '
        'txt生年月日_個人
        '
        Me.txt生年月日_個人.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt生年月日_個人.Location = New System.Drawing.Point(114, 72)
        Me.txt生年月日_個人.Name = "txt生年月日_個人"
        Me.txt生年月日_個人.Size = New System.Drawing.Size(181, 23)
        Me.txt生年月日_個人.TabIndex = 24
        '
        'chk同一世帯
        '
        Me.chk同一世帯.AutoSize = True
        Me.chk同一世帯.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk同一世帯.Location = New System.Drawing.Point(345, 14)
        Me.chk同一世帯.Name = "chk同一世帯"
        Me.chk同一世帯.Size = New System.Drawing.Size(235, 20)
        Me.chk同一世帯.TabIndex = 20
        Me.chk同一世帯.Text = "同一世帯の登録者も出力する"
        Me.chk同一世帯.UseVisualStyleBackColor = True
        '
        'opt抽出条件_カナ氏名
        '
        Me.opt抽出条件_カナ氏名.AutoSize = True
        Me.opt抽出条件_カナ氏名.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt抽出条件_カナ氏名.Location = New System.Drawing.Point(9, 43)
        Me.opt抽出条件_カナ氏名.Name = "opt抽出条件_カナ氏名"
        Me.opt抽出条件_カナ氏名.Size = New System.Drawing.Size(86, 20)
        Me.opt抽出条件_カナ氏名.TabIndex = 21
        Me.opt抽出条件_カナ氏名.Text = "カナ氏名"
        Me.opt抽出条件_カナ氏名.UseVisualStyleBackColor = True
        '
        'txt住民コード
        '
        Me.txt住民コード.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt住民コード.Location = New System.Drawing.Point(114, 14)
        Me.txt住民コード.Name = "txt住民コード"
        Me.txt住民コード.Size = New System.Drawing.Size(181, 23)
        Me.txt住民コード.TabIndex = 22
        '
        'elt名簿
        '
        Me.elt名簿.Data = CType(resources.GetObject("elt名簿.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt名簿.Location = New System.Drawing.Point(45, 786)
        Me.elt名簿.Name = "elt名簿"
        Me.elt名簿.Size = New System.Drawing.Size(1189, 689)
        Me.elt名簿.TabIndex = 74
        '
        'pnl個人
        '
        Me.pnl個人.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pnl個人.Controls.Add(Me.opt抽出方式_個人)
        Me.pnl個人.Controls.Add(Me.Panel1)
        Me.pnl個人.Location = New System.Drawing.Point(12, 12)
        Me.pnl個人.Name = "pnl個人"
        Me.pnl個人.Size = New System.Drawing.Size(894, 152)
        Me.pnl個人.TabIndex = 75
        '
        'pnl抄本
        '
        Me.pnl抄本.Controls.Add(Me.Button1)
        Me.pnl抄本.Controls.Add(Me.opt抽出方式_抄本)
        Me.pnl抄本.Controls.Add(Me.Panel3)
        Me.pnl抄本.Controls.Add(Me.Panel2)
        Me.pnl抄本.Controls.Add(Me.Panel5)
        Me.pnl抄本.Controls.Add(Me.Label13)
        Me.pnl抄本.Controls.Add(Me.Panel4)
        Me.pnl抄本.Location = New System.Drawing.Point(12, 215)
        Me.pnl抄本.Name = "pnl抄本"
        Me.pnl抄本.Size = New System.Drawing.Size(1159, 349)
        Me.pnl抄本.TabIndex = 76
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.BackgroundImage = My.Resources.Resources.管理ボタン背景_水028_
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.CausesValidation = False
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Enabled = False
        Me.Button1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Image = My.Resources.Resources.選択
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(714, 51)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(149, 28)
        Me.Button1.TabIndex = 72
        Me.Button1.Tag = ""
        Me.Button1.Text = "町丁目の選択"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'pnl一覧
        '
        Me.pnl一覧.Controls.Add(Me.txtTime)
        Me.pnl一覧.Controls.Add(Me.txt抽出結果人数)
        Me.pnl一覧.Controls.Add(Me.Label10)
        Me.pnl一覧.Controls.Add(Me.dgv名簿)
        Me.pnl一覧.Controls.Add(Me.Label11)
        Me.pnl一覧.Location = New System.Drawing.Point(12, 570)
        Me.pnl一覧.Name = "pnl一覧"
        Me.pnl一覧.Size = New System.Drawing.Size(1236, 324)
        Me.pnl一覧.TabIndex = 77
        '
        'txtTime
        '
        Me.txtTime.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtTime.Location = New System.Drawing.Point(3, 9)
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(965, 23)
        Me.txtTime.TabIndex = 78
        '
        'frm閲覧名簿抄本出力
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1252, 787)
        Me.Controls.Add(Me.pnl一覧)
        Me.Controls.Add(Me.elt名簿)
        Me.Controls.Add(Me.txt登録番号)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.pnl名簿区分)
        Me.Controls.Add(Me.cmdPDF出力)
        Me.Controls.Add(Me.cmdプレビュー)
        Me.Controls.Add(Me.cmd検索)
        Me.Controls.Add(Me.cmd終了)
        Me.Controls.Add(Me.pnl抄本)
        Me.Controls.Add(Me.pnl個人)
        Me.Name = "frm閲覧名簿抄本出力"
        Me.Text = "frm閲覧名簿抄本出力"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnl名簿区分.ResumeLayout(False)
        Me.pnl名簿区分.PerformLayout()
        CType(Me.dgv名簿, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.elt名簿, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl個人.ResumeLayout(False)
        Me.pnl個人.PerformLayout()
        Me.pnl抄本.ResumeLayout(False)
        Me.pnl抄本.PerformLayout()
        Me.pnl一覧.ResumeLayout(False)
        Me.pnl一覧.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
