<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm注意喚起
    Inherits frmベース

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm注意喚起))
        Me.cmd中止する = New System.Windows.Forms.Button()
        Me.cmd含まない = New System.Windows.Forms.Button()
        Me.cmd含む = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblデータです = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmd中止する
        '
        Me.cmd中止する.BackColor = System.Drawing.Color.Azure
        Me.cmd中止する.BackgroundImage = CType(resources.GetObject("cmd中止する.BackgroundImage"), System.Drawing.Image)
        Me.cmd中止する.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.cmd中止する.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd中止する.Location = New System.Drawing.Point(353, 191)
        Me.cmd中止する.Name = "cmd中止する"
        Me.cmd中止する.Size = New System.Drawing.Size(103, 54)
        Me.cmd中止する.TabIndex = 165
        Me.cmd中止する.Text = "中止する"
        Me.cmd中止する.UseVisualStyleBackColor = False
        '
        'cmd含まない
        '
        Me.cmd含まない.BackColor = System.Drawing.Color.Azure
        Me.cmd含まない.BackgroundImage = CType(resources.GetObject("cmd含まない.BackgroundImage"), System.Drawing.Image)
        Me.cmd含まない.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmd含まない.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd含まない.Location = New System.Drawing.Point(200, 191)
        Me.cmd含まない.Name = "cmd含まない"
        Me.cmd含まない.Size = New System.Drawing.Size(103, 54)
        Me.cmd含まない.TabIndex = 164
        Me.cmd含まない.Text = "含まない"
        Me.cmd含まない.UseVisualStyleBackColor = False
        '
        'cmd含む
        '
        Me.cmd含む.BackColor = System.Drawing.Color.Azure
        Me.cmd含む.BackgroundImage = My.Resources.Resources.管理ボタン背景_水033_
        Me.cmd含む.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmd含む.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd含む.Location = New System.Drawing.Point(47, 191)
        Me.cmd含む.Name = "cmd含む"
        Me.cmd含む.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmd含む.Size = New System.Drawing.Size(103, 54)
        Me.cmd含む.TabIndex = 163
        Me.cmd含む.Text = "含む"
        Me.cmd含む.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(70, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(356, 19)
        Me.Label3.TabIndex = 162
        Me.Label3.Text = "新規登録者を含んだ名簿を出力しますか？"
        '
        'lblデータです
        '
        Me.lblデータです.AutoSize = True
        Me.lblデータです.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblデータです.Location = New System.Drawing.Point(66, 83)
        Me.lblデータです.Name = "lblデータです"
        Me.lblデータです.Size = New System.Drawing.Size(370, 19)
        Me.lblデータです.TabIndex = 161
        Me.lblデータです.Text = "2018年06月01日定時登録後のデータです。"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(20, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 27)
        Me.Label4.TabIndex = 160
        Me.Label4.Text = "注意！"
        '
        'frm注意喚起A
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 270)
        Me.Controls.Add(Me.cmd中止する)
        Me.Controls.Add(Me.cmd含まない)
        Me.Controls.Add(Me.cmd含む)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblデータです)
        Me.Controls.Add(Me.Label4)
        Me.Name = "frm注意喚起A"
        Me.Text = "ご注意ください"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd中止する As System.Windows.Forms.Button
    Friend WithEvents cmd含まない As System.Windows.Forms.Button
    Friend WithEvents cmd含む As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblデータです As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
