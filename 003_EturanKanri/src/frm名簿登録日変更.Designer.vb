<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm名簿登録日変更
    Inherits EturanKanri.frmベース

    'Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Public WithEvents cmd変更実行 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblシステム名 As System.Windows.Forms.Label
    Friend WithEvents dtp変更後名簿登録日 As System.Windows.Forms.DateTimePicker
    Friend WithEvents elt名簿登録日 As GrapeCity.Win.ElTabelle.Sheet
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm名簿登録日変更))
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.cmd変更実行 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblシステム名 = New System.Windows.Forms.Label()
        Me.dtp変更後名簿登録日 = New System.Windows.Forms.DateTimePicker()
        Me.elt名簿登録日 = New GrapeCity.Win.ElTabelle.Sheet()
        CType(Me.elt名簿登録日, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.管理ボタン背景_青074_
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd戻る.Location = New System.Drawing.Point(530, 332)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(88, 59)
        Me.cmd戻る.TabIndex = 3
        Me.cmd戻る.Text = "戻る"
        Me.cmd戻る.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'cmd変更実行
        '
        Me.cmd変更実行.BackColor = System.Drawing.Color.White
        Me.cmd変更実行.BackgroundImage = My.Resources.Resources.管理ボタン背景_青074_
        Me.cmd変更実行.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd変更実行.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd変更実行.Enabled = False
        Me.cmd変更実行.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd変更実行.Image = My.Resources.Resources.更新
        Me.cmd変更実行.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd変更実行.Location = New System.Drawing.Point(530, 25)
        Me.cmd変更実行.Name = "cmd変更実行"
        Me.cmd変更実行.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd変更実行.Size = New System.Drawing.Size(88, 59)
        Me.cmd変更実行.TabIndex = 2
        Me.cmd変更実行.Text = "変更実行"
        Me.cmd変更実行.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd変更実行.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(248, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 26)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "→"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblシステム名
        '
        Me.lblシステム名.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblシステム名.Location = New System.Drawing.Point(319, 163)
        Me.lblシステム名.Name = "lblシステム名"
        Me.lblシステム名.Size = New System.Drawing.Size(169, 26)
        Me.lblシステム名.TabIndex = 109
        Me.lblシステム名.Text = "変更後の名簿登録日"
        Me.lblシステム名.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dtp変更後名簿登録日
        '
        Me.dtp変更後名簿登録日.CalendarForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.dtp変更後名簿登録日.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtp変更後名簿登録日.CalendarTitleBackColor = System.Drawing.Color.FromArgb(CType(CType(17, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(203, Byte), Integer))
        Me.dtp変更後名簿登録日.CalendarTitleForeColor = System.Drawing.Color.White
        Me.dtp変更後名簿登録日.CalendarTrailingForeColor = System.Drawing.Color.Silver
        Me.dtp変更後名簿登録日.CustomFormat = "yyyy年MM月dd日"
        Me.dtp変更後名簿登録日.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtp変更後名簿登録日.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp変更後名簿登録日.Location = New System.Drawing.Point(322, 192)
        Me.dtp変更後名簿登録日.Name = "dtp変更後名簿登録日"
        Me.dtp変更後名簿登録日.Size = New System.Drawing.Size(166, 23)
        Me.dtp変更後名簿登録日.TabIndex = 1
        '
        'elt名簿登録日
        '
        Me.elt名簿登録日.Data = CType(resources.GetObject("elt名簿登録日.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt名簿登録日.Location = New System.Drawing.Point(25, 22)
        Me.elt名簿登録日.Name = "elt名簿登録日"
        Me.elt名簿登録日.Size = New System.Drawing.Size(216, 369)
        Me.elt名簿登録日.TabIndex = 0
        '
        'frm名簿登録日変更
        '
        Me.AcceptButton = Me.cmd変更実行
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(641, 416)
        Me.Controls.Add(Me.elt名簿登録日)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblシステム名)
        Me.Controls.Add(Me.dtp変更後名簿登録日)
        Me.Controls.Add(Me.cmd戻る)
        Me.Controls.Add(Me.cmd変更実行)
        Me.MaximizeBox = False
        Me.Name = "frm名簿登録日変更"
        Me.Text = "名簿登録日変更"
        CType(Me.elt名簿登録日, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
