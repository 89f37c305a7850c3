<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm審査NG一括更新
    Inherits EturanKanri.frm受付一括系ベース

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm審査NG一括更新))
        Me.elt一覧 = New GrapeCity.Win.ElTabelle.Sheet()
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.cmd登録 = New System.Windows.Forms.Button()
        Me.cmd削除 = New System.Windows.Forms.Button()
        Me.txtBarcode = New EturanKanri.TextBoxNumber()
        Me.lblH_Barcode = New System.Windows.Forms.Label()
        Me.cmbReason = New System.Windows.Forms.ComboBox()
        Me.lblH_Reason = New System.Windows.Forms.Label()
        Me.cmd全件クリア = New System.Windows.Forms.Button()
        Me.txtExamineDate = New EturanKanri.TextBoxDate()
        Me.btnExamineDate = New EturanKanri.ButtonCalendar()
        Me.lblH_ExamineDate = New System.Windows.Forms.Label()
        Me.txtAcceptDate = New EturanKanri.TextBoxDate()
        Me.btnAcceptDate = New EturanKanri.ButtonCalendar()
        Me.lblH_AcceptDate = New System.Windows.Forms.Label()
        Me.cmdバーコードファイル読込 = New System.Windows.Forms.Button()
        CType(Me.elt一覧, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'elt一覧
        '
        Me.elt一覧.Data = CType(resources.GetObject("elt一覧.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt一覧.Location = New System.Drawing.Point(12, 88)
        Me.elt一覧.Name = "elt一覧"
        Me.elt一覧.Size = New System.Drawing.Size(994, 600)
        Me.elt一覧.TabIndex = 1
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
        Me.cmd戻る.Location = New System.Drawing.Point(887, 699)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(118, 34)
        Me.cmd戻る.TabIndex = 6
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'cmd登録
        '
        Me.cmd登録.BackColor = System.Drawing.Color.White
        Me.cmd登録.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd登録.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd登録.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd登録.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd登録.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd登録.Image = My.Resources.Resources.更新
        Me.cmd登録.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd登録.Location = New System.Drawing.Point(12, 699)
        Me.cmd登録.Name = "cmd登録"
        Me.cmd登録.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd登録.Size = New System.Drawing.Size(125, 34)
        Me.cmd登録.TabIndex = 2
        Me.cmd登録.Text = "  登録"
        Me.cmd登録.UseVisualStyleBackColor = False
        '
        'cmd削除
        '
        Me.cmd削除.BackColor = System.Drawing.Color.White
        Me.cmd削除.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd削除.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd削除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd削除.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd削除.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd削除.Image = My.Resources.Resources.消しゴム
        Me.cmd削除.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd削除.Location = New System.Drawing.Point(163, 700)
        Me.cmd削除.Name = "cmd削除"
        Me.cmd削除.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd削除.Size = New System.Drawing.Size(107, 33)
        Me.cmd削除.TabIndex = 3
        Me.cmd削除.Text = "　削除"
        Me.cmd削除.UseVisualStyleBackColor = False
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBarcode.Location = New System.Drawing.Point(785, 35)
        Me.txtBarcode.MaxLength = 13
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(170, 28)
        Me.txtBarcode.TabIndex = 0
        Me.txtBarcode.Text = "1234567890123"
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Barcode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Barcode.ForeColor = System.Drawing.Color.White
        Me.lblH_Barcode.Location = New System.Drawing.Point(711, 35)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(75, 28)
        Me.lblH_Barcode.TabIndex = 150
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbReason
        '
        Me.cmbReason.BackColor = System.Drawing.Color.White
        Me.cmbReason.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReason.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbReason.FormattingEnabled = True
        Me.cmbReason.Location = New System.Drawing.Point(87, 52)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(290, 27)
        Me.cmbReason.TabIndex = 11
        '
        'lblH_Reason
        '
        Me.lblH_Reason.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Reason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Reason.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Reason.ForeColor = System.Drawing.Color.White
        Me.lblH_Reason.Location = New System.Drawing.Point(12, 52)
        Me.lblH_Reason.Name = "lblH_Reason"
        Me.lblH_Reason.Size = New System.Drawing.Size(75, 27)
        Me.lblH_Reason.TabIndex = 152
        Me.lblH_Reason.Text = "不備理由"
        Me.lblH_Reason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd全件クリア
        '
        Me.cmd全件クリア.BackColor = System.Drawing.Color.White
        Me.cmd全件クリア.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd全件クリア.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd全件クリア.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd全件クリア.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd全件クリア.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd全件クリア.Image = My.Resources.Resources.消しゴム
        Me.cmd全件クリア.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd全件クリア.Location = New System.Drawing.Point(345, 700)
        Me.cmd全件クリア.Name = "cmd全件クリア"
        Me.cmd全件クリア.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd全件クリア.Size = New System.Drawing.Size(120, 34)
        Me.cmd全件クリア.TabIndex = 4
        Me.cmd全件クリア.Text = "全件クリア"
        Me.cmd全件クリア.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd全件クリア.UseVisualStyleBackColor = False
        '
        'txtExamineDate
        '
        Me.txtExamineDate.BackColor = System.Drawing.Color.White
        Me.txtExamineDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtExamineDate.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtExamineDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtExamineDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtExamineDate.Location = New System.Drawing.Point(409, 16)
        Me.txtExamineDate.MaxLength = 20
        Me.txtExamineDate.Name = "txtExamineDate"
        Me.txtExamineDate.Size = New System.Drawing.Size(180, 28)
        Me.txtExamineDate.TabIndex = 9
        Me.txtExamineDate.Text = "平成21年12月21日"
        '
        'btnExamineDate
        '
        Me.btnExamineDate.BackColor = System.Drawing.Color.White
        Me.btnExamineDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnExamineDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExamineDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExamineDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExamineDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnExamineDate.Location = New System.Drawing.Point(588, 16)
        Me.btnExamineDate.Name = "btnExamineDate"
        Me.btnExamineDate.Size = New System.Drawing.Size(72, 28)
        Me.btnExamineDate.TabIndex = 10
        Me.btnExamineDate.Text = "カレンダー"
        Me.btnExamineDate.UseVisualStyleBackColor = False
        '
        'lblH_ExamineDate
        '
        Me.lblH_ExamineDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ExamineDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ExamineDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ExamineDate.ForeColor = System.Drawing.Color.White
        Me.lblH_ExamineDate.Location = New System.Drawing.Point(345, 16)
        Me.lblH_ExamineDate.Name = "lblH_ExamineDate"
        Me.lblH_ExamineDate.Size = New System.Drawing.Size(65, 28)
        Me.lblH_ExamineDate.TabIndex = 162
        Me.lblH_ExamineDate.Text = "審査日"
        Me.lblH_ExamineDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAcceptDate
        '
        Me.txtAcceptDate.BackColor = System.Drawing.Color.White
        Me.txtAcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAcceptDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAcceptDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtAcceptDate.Location = New System.Drawing.Point(76, 16)
        Me.txtAcceptDate.MaxLength = 20
        Me.txtAcceptDate.Name = "txtAcceptDate"
        Me.txtAcceptDate.Size = New System.Drawing.Size(180, 28)
        Me.txtAcceptDate.TabIndex = 7
        Me.txtAcceptDate.Text = "平成21年12月21日"
        '
        'btnAcceptDate
        '
        Me.btnAcceptDate.BackColor = System.Drawing.Color.White
        Me.btnAcceptDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnAcceptDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAcceptDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAcceptDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAcceptDate.Location = New System.Drawing.Point(255, 16)
        Me.btnAcceptDate.Name = "btnAcceptDate"
        Me.btnAcceptDate.Size = New System.Drawing.Size(72, 28)
        Me.btnAcceptDate.TabIndex = 8
        Me.btnAcceptDate.Text = "カレンダー"
        Me.btnAcceptDate.UseVisualStyleBackColor = False
        '
        'lblH_AcceptDate
        '
        Me.lblH_AcceptDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AcceptDate.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptDate.Location = New System.Drawing.Point(12, 16)
        Me.lblH_AcceptDate.Name = "lblH_AcceptDate"
        Me.lblH_AcceptDate.Size = New System.Drawing.Size(65, 28)
        Me.lblH_AcceptDate.TabIndex = 165
        Me.lblH_AcceptDate.Text = "受付日"
        Me.lblH_AcceptDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdバーコードファイル読込
        '
        Me.cmdバーコードファイル読込.BackColor = System.Drawing.Color.White
        Me.cmdバーコードファイル読込.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmdバーコードファイル読込.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdバーコードファイル読込.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdバーコードファイル読込.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdバーコードファイル読込.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdバーコードファイル読込.Image = My.Resources.Resources.取り込み
        Me.cmdバーコードファイル読込.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdバーコードファイル読込.Location = New System.Drawing.Point(607, 700)
        Me.cmdバーコードファイル読込.Name = "cmdバーコードファイル読込"
        Me.cmdバーコードファイル読込.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdバーコードファイル読込.Size = New System.Drawing.Size(140, 34)
        Me.cmdバーコードファイル読込.TabIndex = 5
        Me.cmdバーコードファイル読込.Text = "バーコードファイル" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "読み込み"
        Me.cmdバーコードファイル読込.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdバーコードファイル読込.UseVisualStyleBackColor = False
        '
        'frm審査NG一括更新
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1018, 743)
        Me.Controls.Add(Me.cmdバーコードファイル読込)
        Me.Controls.Add(Me.txtAcceptDate)
        Me.Controls.Add(Me.btnAcceptDate)
        Me.Controls.Add(Me.lblH_AcceptDate)
        Me.Controls.Add(Me.txtExamineDate)
        Me.Controls.Add(Me.btnExamineDate)
        Me.Controls.Add(Me.lblH_ExamineDate)
        Me.Controls.Add(Me.cmbReason)
        Me.Controls.Add(Me.lblH_Reason)
        Me.Controls.Add(Me.txtBarcode)
        Me.Controls.Add(Me.lblH_Barcode)
        Me.Controls.Add(Me.cmd削除)
        Me.Controls.Add(Me.cmd全件クリア)
        Me.Controls.Add(Me.cmd登録)
        Me.Controls.Add(Me.elt一覧)
        Me.Controls.Add(Me.cmd戻る)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm審査NG一括更新"
        Me.Text = "審査NG一括更新"
        CType(Me.elt一覧, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents cmd登録 As System.Windows.Forms.Button
    Friend WithEvents cmd削除 As System.Windows.Forms.Button
    Friend WithEvents txtBarcode As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_Barcode As System.Windows.Forms.Label
    Friend WithEvents cmbReason As System.Windows.Forms.ComboBox
    Friend WithEvents lblH_Reason As System.Windows.Forms.Label
    Friend WithEvents elt一覧 As GrapeCity.Win.ElTabelle.Sheet
    Public WithEvents cmd全件クリア As System.Windows.Forms.Button
    Friend WithEvents txtExamineDate As EturanKanri.TextBoxDate
    Friend WithEvents btnExamineDate As EturanKanri.ButtonCalendar
    Friend WithEvents lblH_ExamineDate As System.Windows.Forms.Label
    Friend WithEvents txtAcceptDate As EturanKanri.TextBoxDate
    Friend WithEvents btnAcceptDate As EturanKanri.ButtonCalendar
    Friend WithEvents lblH_AcceptDate As System.Windows.Forms.Label
    Public WithEvents cmdバーコードファイル読込 As System.Windows.Forms.Button
End Class
