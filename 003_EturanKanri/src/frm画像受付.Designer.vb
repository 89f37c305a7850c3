<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm画像受付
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
        Me.FldDlg = New System.Windows.Forms.FolderBrowserDialog()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnStrat = New System.Windows.Forms.Button()
        Me.optSyori1 = New System.Windows.Forms.RadioButton()
        Me.optSyori2 = New System.Windows.Forms.RadioButton()
        Me.optSyori3 = New System.Windows.Forms.RadioButton()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnSelect2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSelect3 = New System.Windows.Forms.Button()
        Me.chkServer = New System.Windows.Forms.CheckBox()
        Me.optType1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optType2 = New System.Windows.Forms.RadioButton()
        Me.cmdImgSet = New System.Windows.Forms.Button()
        Me.chkOVWrite = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSelect
        '
        Me.btnSelect.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(30, 50)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(193, 38)
        Me.btnSelect.TabIndex = 0
        Me.btnSelect.Text = "元画像フォルダ選択"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(35, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "選択されていません"
        '
        'btnStrat
        '
        Me.btnStrat.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnStrat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnStrat.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnStrat.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStrat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStrat.Location = New System.Drawing.Point(41, 300)
        Me.btnStrat.Name = "btnStrat"
        Me.btnStrat.Size = New System.Drawing.Size(135, 40)
        Me.btnStrat.TabIndex = 2
        Me.btnStrat.Text = "開始"
        Me.btnStrat.UseVisualStyleBackColor = True
        '
        'optSyori1
        '
        Me.optSyori1.AutoSize = True
        Me.optSyori1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optSyori1.Location = New System.Drawing.Point(62, 262)
        Me.optSyori1.Name = "optSyori1"
        Me.optSyori1.Size = New System.Drawing.Size(137, 19)
        Me.optSyori1.TabIndex = 3
        Me.optSyori1.TabStop = True
        Me.optSyori1.Text = "ファイル名変更のみ"
        Me.optSyori1.UseVisualStyleBackColor = True
        '
        'optSyori2
        '
        Me.optSyori2.AutoSize = True
        Me.optSyori2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optSyori2.Location = New System.Drawing.Point(203, 262)
        Me.optSyori2.Name = "optSyori2"
        Me.optSyori2.Size = New System.Drawing.Size(151, 19)
        Me.optSyori2.TabIndex = 4
        Me.optSyori2.TabStop = True
        Me.optSyori2.Text = "ファイル名変更と受付"
        Me.optSyori2.UseVisualStyleBackColor = True
        '
        'optSyori3
        '
        Me.optSyori3.AutoSize = True
        Me.optSyori3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optSyori3.Location = New System.Drawing.Point(359, 262)
        Me.optSyori3.Name = "optSyori3"
        Me.optSyori3.Size = New System.Drawing.Size(80, 19)
        Me.optSyori3.TabIndex = 5
        Me.optSyori3.TabStop = True
        Me.optSyori3.Text = "受付のみ"
        Me.optSyori3.UseVisualStyleBackColor = True
        '
        'btnBack
        '
        Me.btnBack.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnBack.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBack.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnBack.Image = My.Resources.Resources.戻る小
        Me.btnBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBack.Location = New System.Drawing.Point(450, 300)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(126, 42)
        Me.btnBack.TabIndex = 6
        Me.btnBack.Text = "  戻る"
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'btnSelect2
        '
        Me.btnSelect2.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnSelect2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelect2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelect2.Location = New System.Drawing.Point(30, 125)
        Me.btnSelect2.Name = "btnSelect2"
        Me.btnSelect2.Size = New System.Drawing.Size(193, 38)
        Me.btnSelect2.TabIndex = 7
        Me.btnSelect2.Text = "名前変更済フォルダ選択"
        Me.btnSelect2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(35, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "選択されていません"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(35, 180)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(107, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "選択されていません"
        '
        'btnSelect3
        '
        Me.btnSelect3.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnSelect3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSelect3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSelect3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelect3.Location = New System.Drawing.Point(30, 200)
        Me.btnSelect3.Name = "btnSelect3"
        Me.btnSelect3.Size = New System.Drawing.Size(193, 38)
        Me.btnSelect3.TabIndex = 10
        Me.btnSelect3.Text = "受付済フォルダ選択"
        Me.btnSelect3.UseVisualStyleBackColor = True
        '
        'chkServer
        '
        Me.chkServer.AutoSize = True
        Me.chkServer.Location = New System.Drawing.Point(244, 212)
        Me.chkServer.Name = "chkServer"
        Me.chkServer.Size = New System.Drawing.Size(133, 16)
        Me.chkServer.TabIndex = 11
        Me.chkServer.Text = "サーバの保存先を指定"
        Me.chkServer.UseVisualStyleBackColor = True
        '
        'optType1
        '
        Me.optType1.AutoSize = True
        Me.optType1.Location = New System.Drawing.Point(26, 25)
        Me.optType1.Name = "optType1"
        Me.optType1.Size = New System.Drawing.Size(47, 16)
        Me.optType1.TabIndex = 12
        Me.optType1.TabStop = True
        Me.optType1.Text = "TIFF"
        Me.optType1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optType2)
        Me.GroupBox1.Controls.Add(Me.optType1)
        Me.GroupBox1.Location = New System.Drawing.Point(439, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(120, 79)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ファイル種類"
        '
        'optType2
        '
        Me.optType2.AutoSize = True
        Me.optType2.Location = New System.Drawing.Point(26, 50)
        Me.optType2.Name = "optType2"
        Me.optType2.Size = New System.Drawing.Size(52, 16)
        Me.optType2.TabIndex = 13
        Me.optType2.TabStop = True
        Me.optType2.Text = "JPEG"
        Me.optType2.UseVisualStyleBackColor = True
        '
        'cmdImgSet
        '
        Me.cmdImgSet.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmdImgSet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdImgSet.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdImgSet.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdImgSet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdImgSet.Location = New System.Drawing.Point(244, 300)
        Me.cmdImgSet.Name = "cmdImgSet"
        Me.cmdImgSet.Size = New System.Drawing.Size(135, 40)
        Me.cmdImgSet.TabIndex = 14
        Me.cmdImgSet.Text = "画像情報設定"
        Me.cmdImgSet.UseVisualStyleBackColor = True
        '
        'chkOVWrite
        '
        Me.chkOVWrite.AutoSize = True
        Me.chkOVWrite.Location = New System.Drawing.Point(244, 138)
        Me.chkOVWrite.Name = "chkOVWrite"
        Me.chkOVWrite.Size = New System.Drawing.Size(124, 16)
        Me.chkOVWrite.TabIndex = 15
        Me.chkOVWrite.Text = "同名ファイルを上書き"
        Me.chkOVWrite.UseVisualStyleBackColor = True
        '
        'frm画像受付
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 378)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkOVWrite)
        Me.Controls.Add(Me.cmdImgSet)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkServer)
        Me.Controls.Add(Me.btnSelect3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSelect2)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.optSyori3)
        Me.Controls.Add(Me.optSyori2)
        Me.Controls.Add(Me.optSyori1)
        Me.Controls.Add(Me.btnStrat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelect)
        Me.Name = "frm画像受付"
        Me.Text = "画像受付"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FldDlg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnStrat As System.Windows.Forms.Button
    Friend WithEvents optSyori1 As System.Windows.Forms.RadioButton
    Friend WithEvents optSyori2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSyori3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnSelect2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSelect3 As System.Windows.Forms.Button
    Friend WithEvents chkServer As System.Windows.Forms.CheckBox
    Friend WithEvents optType1 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optType2 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdImgSet As System.Windows.Forms.Button
    Friend WithEvents chkOVWrite As System.Windows.Forms.CheckBox
End Class
