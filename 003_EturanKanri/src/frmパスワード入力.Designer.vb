<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmパスワード入力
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

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmd戻る_ = New System.Windows.Forms.Button()
        Me.cmdOK_ = New System.Windows.Forms.Button()
        Me.txtPWD = New System.Windows.Forms.TextBox()
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmd戻る_
        '
        Me.cmd戻る_.BackColor = System.Drawing.Color.LightSkyBlue
        Me.cmd戻る_.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る_.Location = New System.Drawing.Point(0, 63)
        Me.cmd戻る_.Name = "cmd戻る_"
        Me.cmd戻る_.Size = New System.Drawing.Size(89, 48)
        Me.cmd戻る_.TabIndex = 169
        Me.cmd戻る_.Text = "戻る"
        Me.cmd戻る_.UseVisualStyleBackColor = false
        Me.cmd戻る_.Visible = false
        '
        'cmdOK_
        '
        Me.cmdOK_.BackColor = System.Drawing.Color.Azure
        Me.cmdOK_.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK_.Location = New System.Drawing.Point(33, 93)
        Me.cmdOK_.Name = "cmdOK_"
        Me.cmdOK_.Size = New System.Drawing.Size(89, 48)
        Me.cmdOK_.TabIndex = 168
        Me.cmdOK_.Text = "OK"
        Me.cmdOK_.UseVisualStyleBackColor = false
        Me.cmdOK_.Visible = false
        '
        'txtPWD
        '
        Me.txtPWD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPWD.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPWD.Location = New System.Drawing.Point(21, 21)
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPWD.Size = New System.Drawing.Size(351, 26)
        Me.txtPWD.TabIndex = 167
        Me.txtPWD.Text = "11"
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.管理ボタン背景_青034_
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(283, 63)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(89, 48)
        Me.cmd戻る.TabIndex = 170
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = false
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.White
        Me.cmdOK.BackgroundImage = My.Resources.Resources.管理ボタン背景_水033_
        Me.cmdOK.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdOK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.Location = New System.Drawing.Point(140, 63)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 48)
        Me.cmdOK.TabIndex = 171
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = false
        '
        'frmパスワード入力
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 130)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmd戻る)
        Me.Controls.Add(Me.cmd戻る_)
        Me.Controls.Add(Me.cmdOK_)
        Me.Controls.Add(Me.txtPWD)
        Me.Name = "frmパスワード入力"
        Me.Text = "パスワード入力"
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents cmd戻る_ As System.Windows.Forms.Button
    Friend WithEvents cmdOK_ As System.Windows.Forms.Button
    Friend WithEvents txtPWD As System.Windows.Forms.TextBox
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
End Class
