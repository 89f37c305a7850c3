<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmメモ機能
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmメモ機能))
    Me.txtMemo = New System.Windows.Forms.TextBox()
    Me.btnUpdate = New System.Windows.Forms.Button()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'txtMemo
    '
    Me.txtMemo.BackColor = System.Drawing.Color.White
    Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.txtMemo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.txtMemo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
    Me.txtMemo.ImeMode = System.Windows.Forms.ImeMode.Hiragana
    Me.txtMemo.Location = New System.Drawing.Point(12, 12)
    Me.txtMemo.MaxLength = 400
    Me.txtMemo.Multiline = True
    Me.txtMemo.Name = "txtMemo"
    Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.txtMemo.Size = New System.Drawing.Size(450, 185)
    Me.txtMemo.TabIndex = 1
    '
    'btnUpdate
    '
    Me.btnUpdate.BackColor = System.Drawing.Color.White
    Me.btnUpdate.BackgroundImage = CType(resources.GetObject("btnUpdate.BackgroundImage"), System.Drawing.Image)
    Me.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnUpdate.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnUpdate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.btnUpdate.Location = New System.Drawing.Point(12, 210)
    Me.btnUpdate.Name = "btnUpdate"
    Me.btnUpdate.Size = New System.Drawing.Size(80, 28)
    Me.btnUpdate.TabIndex = 2
    Me.btnUpdate.Text = "更新"
    Me.btnUpdate.UseVisualStyleBackColor = False
    '
    'btnClose
    '
    Me.btnClose.BackColor = System.Drawing.Color.White
    Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
    Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
    Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
    Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.btnClose.Location = New System.Drawing.Point(382, 210)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(80, 28)
    Me.btnClose.TabIndex = 0
    Me.btnClose.Text = "閉じる"
    Me.btnClose.UseVisualStyleBackColor = False
    '
    'frmメモ機能
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(474, 250)
    Me.Controls.Add(Me.btnClose)
    Me.Controls.Add(Me.btnUpdate)
    Me.Controls.Add(Me.txtMemo)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.MinimizeBox = False
    Me.Name = "frmメモ機能"
    Me.ShowInTaskbar = False
    Me.Text = "支給メモ"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents txtMemo As System.Windows.Forms.TextBox
  Friend WithEvents btnUpdate As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
