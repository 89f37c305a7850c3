<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmカレンダー
    Inherits EturanKanri.frmベース

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn前月 = New System.Windows.Forms.Button()
        Me.lbl年月 = New System.Windows.Forms.Label()
        Me.btn翌月 = New System.Windows.Forms.Button()
        Me.pnl日付 = New System.Windows.Forms.Panel()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btn前月
        '
        Me.btn前月.BackColor = System.Drawing.Color.White
        Me.btn前月.Location = New System.Drawing.Point(12, 12)
        Me.btn前月.Name = "btn前月"
        Me.btn前月.Size = New System.Drawing.Size(32, 28)
        Me.btn前月.TabIndex = 3
        Me.btn前月.Text = "◀"
        Me.btn前月.UseVisualStyleBackColor = False
        '
        'lbl年月
        '
        Me.lbl年月.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lbl年月.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl年月.ForeColor = System.Drawing.Color.White
        Me.lbl年月.Location = New System.Drawing.Point(44, 12)
        Me.lbl年月.Name = "lbl年月"
        Me.lbl年月.Size = New System.Drawing.Size(161, 28)
        Me.lbl年月.TabIndex = 4
        Me.lbl年月.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn翌月
        '
        Me.btn翌月.BackColor = System.Drawing.Color.White
        Me.btn翌月.Location = New System.Drawing.Point(205, 12)
        Me.btn翌月.Name = "btn翌月"
        Me.btn翌月.Size = New System.Drawing.Size(32, 28)
        Me.btn翌月.TabIndex = 5
        Me.btn翌月.Text = "▶"
        Me.btn翌月.UseVisualStyleBackColor = False
        '
        'pnl日付
        '
        Me.pnl日付.BackColor = System.Drawing.Color.White
        Me.pnl日付.Location = New System.Drawing.Point(12, 40)
        Me.pnl日付.Name = "pnl日付"
        Me.pnl日付.Size = New System.Drawing.Size(225, 196)
        Me.pnl日付.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.White
        Me.cmdOK.BackgroundImage = My.Resources.Resources.管理ボタン背景_水033_
        Me.cmdOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(12, 246)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(89, 40)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.管理ボタン背景_青034_
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(148, 246)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.Size = New System.Drawing.Size(89, 40)
        Me.cmd戻る.TabIndex = 2
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'frmカレンダー
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd戻る
        Me.ClientSize = New System.Drawing.Size(249, 304)
        Me.Controls.Add(Me.btn前月)
        Me.Controls.Add(Me.lbl年月)
        Me.Controls.Add(Me.btn翌月)
        Me.Controls.Add(Me.pnl日付)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmd戻る)
        Me.MinimizeBox = False
        Me.Name = "frmカレンダー"
        Me.ShowInTaskbar = False
        Me.Text = "カレンダー"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn前月 As System.Windows.Forms.Button
    Friend WithEvents lbl年月 As System.Windows.Forms.Label
    Friend WithEvents btn翌月 As System.Windows.Forms.Button
    Friend WithEvents pnl日付 As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmd戻る As System.Windows.Forms.Button
End Class
