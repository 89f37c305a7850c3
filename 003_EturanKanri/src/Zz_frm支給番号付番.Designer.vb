<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm支給番号付番
    Inherits EturanKanri.frm受付系画面ベース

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
        Me.cmd給付情報作成 = New System.Windows.Forms.Button
        Me.cmd戻る = New System.Windows.Forms.Button
        Me.chkIdou = New System.Windows.Forms.CheckBox
        Me.job_msg = New System.Windows.Forms.Label
        Me.job_bar = New System.Windows.Forms.ProgressBar
        Me.SuspendLayout()
        '
        'cmd給付情報作成
        '
        Me.cmd給付情報作成.BackColor = System.Drawing.Color.White
        Me.cmd給付情報作成.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd給付情報作成.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd給付情報作成.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd給付情報作成.Enabled = False
        Me.cmd給付情報作成.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd給付情報作成.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd給付情報作成.Image = My.Resources.更新
        Me.cmd給付情報作成.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd給付情報作成.Location = New System.Drawing.Point(26, 227)
        Me.cmd給付情報作成.Name = "cmd給付情報作成"
        Me.cmd給付情報作成.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd給付情報作成.Size = New System.Drawing.Size(214, 59)
        Me.cmd給付情報作成.TabIndex = 204
        Me.cmd給付情報作成.Text = "　　支給番号付番"
        Me.cmd給付情報作成.UseVisualStyleBackColor = False
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(393, 227)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(111, 59)
        Me.cmd戻る.TabIndex = 203
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'chkIdou
        '
        Me.chkIdou.AutoSize = True
        Me.chkIdou.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkIdou.Location = New System.Drawing.Point(26, 55)
        Me.chkIdou.Name = "chkIdou"
        Me.chkIdou.Size = New System.Drawing.Size(167, 19)
        Me.chkIdou.TabIndex = 205
        Me.chkIdou.Text = "異動先住所で分割する"
        Me.chkIdou.UseVisualStyleBackColor = True
        '
        'job_msg
        '
        Me.job_msg.BackColor = System.Drawing.Color.Transparent
        Me.job_msg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.job_msg.Cursor = System.Windows.Forms.Cursors.Default
        Me.job_msg.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.job_msg.ForeColor = System.Drawing.Color.Black
        Me.job_msg.Location = New System.Drawing.Point(26, 168)
        Me.job_msg.Name = "job_msg"
        Me.job_msg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.job_msg.Size = New System.Drawing.Size(478, 23)
        Me.job_msg.TabIndex = 224
        '
        'job_bar
        '
        Me.job_bar.Location = New System.Drawing.Point(26, 192)
        Me.job_bar.Name = "job_bar"
        Me.job_bar.Size = New System.Drawing.Size(478, 16)
        Me.job_bar.TabIndex = 223
        '
        'frm支給番号付番
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.job_msg)
        Me.Controls.Add(Me.job_bar)
        Me.Controls.Add(Me.chkIdou)
        Me.Controls.Add(Me.cmd給付情報作成)
        Me.Controls.Add(Me.cmd戻る)
        Me.Name = "frm支給番号付番"
        Me.Text = "支給番号付番"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmd給付情報作成 As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Friend WithEvents chkIdou As System.Windows.Forms.CheckBox
    Public WithEvents job_msg As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
End Class
