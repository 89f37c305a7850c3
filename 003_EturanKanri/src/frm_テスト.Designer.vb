<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_テスト
    Inherits System.Windows.Forms.Form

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
        Me.btnIniSet = New System.Windows.Forms.Button()
        Me.txtファイル出力先 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnIniGet = New System.Windows.Forms.Button()
        Me.btndateToSearch = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnIniSet
        '
        Me.btnIniSet.Location = New System.Drawing.Point(13, 39)
        Me.btnIniSet.Name = "btnIniSet"
        Me.btnIniSet.Size = New System.Drawing.Size(75, 23)
        Me.btnIniSet.TabIndex = 0
        Me.btnIniSet.Text = "IniSet"
        Me.btnIniSet.UseVisualStyleBackColor = True
        '
        'txtファイル出力先
        '
        Me.txtファイル出力先.BackColor = System.Drawing.Color.White
        Me.txtファイル出力先.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtファイル出力先.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtファイル出力先.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtファイル出力先.Location = New System.Drawing.Point(90, 87)
        Me.txtファイル出力先.MaxLength = 120
        Me.txtファイル出力先.Name = "txtファイル出力先"
        Me.txtファイル出力先.Size = New System.Drawing.Size(554, 23)
        Me.txtファイル出力先.TabIndex = 150
        Me.txtファイル出力先.WordWrap = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "出力先"
        '
        'btnIniGet
        '
        Me.btnIniGet.Location = New System.Drawing.Point(107, 39)
        Me.btnIniGet.Name = "btnIniGet"
        Me.btnIniGet.Size = New System.Drawing.Size(75, 23)
        Me.btnIniGet.TabIndex = 152
        Me.btnIniGet.Text = "IniGet"
        Me.btnIniGet.UseVisualStyleBackColor = True
        '
        'btndateToSearch
        '
        Me.btndateToSearch.Location = New System.Drawing.Point(12, 162)
        Me.btndateToSearch.Name = "btndateToSearch"
        Me.btndateToSearch.Size = New System.Drawing.Size(75, 23)
        Me.btndateToSearch.TabIndex = 153
        Me.btndateToSearch.Text = "dateToSearch"
        Me.btndateToSearch.UseVisualStyleBackColor = True
        '
        'frm_テスト
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(783, 297)
        Me.Controls.Add(Me.btndateToSearch)
        Me.Controls.Add(Me.btnIniGet)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtファイル出力先)
        Me.Controls.Add(Me.btnIniSet)
        Me.Name = "frm_テスト"
        Me.Text = "frm_テスト"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnIniSet As System.Windows.Forms.Button
    Friend WithEvents txtファイル出力先 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnIniGet As System.Windows.Forms.Button
    Friend WithEvents btndateToSearch As System.Windows.Forms.Button
End Class
