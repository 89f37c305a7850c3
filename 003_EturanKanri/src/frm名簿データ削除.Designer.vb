<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm名簿データ削除
    Inherits EturanKanri.frmベース

    'Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Public WithEvents cmd削除 As System.Windows.Forms.Button
    Friend WithEvents elt名簿登録日 As GrapeCity.Win.ElTabelle.Sheet
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm名簿データ削除))
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.elt名簿登録日 = New GrapeCity.Win.ElTabelle.Sheet()
        Me.cmd削除 = New System.Windows.Forms.Button()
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
        Me.cmd戻る.Location = New System.Drawing.Point(263, 332)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(88, 59)
        Me.cmd戻る.TabIndex = 2
        Me.cmd戻る.Text = "戻る"
        Me.cmd戻る.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'elt名簿登録日
        '
        Me.elt名簿登録日.Data = CType(resources.GetObject("elt名簿登録日.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt名簿登録日.Location = New System.Drawing.Point(21, 22)
        Me.elt名簿登録日.Name = "elt名簿登録日"
        Me.elt名簿登録日.Size = New System.Drawing.Size(216, 369)
        Me.elt名簿登録日.TabIndex = 0
        '
        'cmd削除
        '
        Me.cmd削除.BackColor = System.Drawing.Color.White
        Me.cmd削除.BackgroundImage = My.Resources.Resources.管理ボタン背景_青074_
        Me.cmd削除.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd削除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd削除.Enabled = False
        Me.cmd削除.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd削除.Image = My.Resources.Resources._stop
        Me.cmd削除.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmd削除.Location = New System.Drawing.Point(263, 22)
        Me.cmd削除.Name = "cmd削除"
        Me.cmd削除.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd削除.Size = New System.Drawing.Size(88, 59)
        Me.cmd削除.TabIndex = 1
        Me.cmd削除.Text = "削除"
        Me.cmd削除.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmd削除.UseVisualStyleBackColor = False
        '
        'frm名簿データ削除
        '
        Me.AcceptButton = Me.cmd削除
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(371, 415)
        Me.Controls.Add(Me.cmd戻る)
        Me.Controls.Add(Me.elt名簿登録日)
        Me.Controls.Add(Me.cmd削除)
        Me.MaximizeBox = False
        Me.Name = "frm名簿データ削除"
        Me.Text = "名簿データ削除"
        CType(Me.elt名簿登録日, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
