<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm公表用帳表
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm公表用帳表))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt日付開始 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt期間ST = New System.Windows.Forms.TextBox()
        Me.txt期間EN = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.XlsxCreator1 = New ExcelCreator6.XlsxCreator(Me.components)
        Me.cmdカレンダー公表 = New EturanKanri.CustomButton()
        Me.cmdカレンダーST = New EturanKanri.CustomButton()
        Me.cmdカレンダーEN = New EturanKanri.CustomButton()
        Me.cmdExec = New EturanKanri.CustomButton()
        Me.cmdExit = New EturanKanri.CustomButton()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(26, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "公表日"
        '
        'txt日付開始
        '
        Me.txt日付開始.BackColor = System.Drawing.Color.White
        Me.txt日付開始.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt日付開始.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt日付開始.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt日付開始.Location = New System.Drawing.Point(104, 35)
        Me.txt日付開始.MaxLength = 15
        Me.txt日付開始.Name = "txt日付開始"
        Me.txt日付開始.Size = New System.Drawing.Size(138, 23)
        Me.txt日付開始.TabIndex = 124
        Me.txt日付開始.Text = "平成19年12月13日"
        Me.txt日付開始.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt日付開始.WordWrap = False
        '
        'cmdカレンダー公表
        '
        Me.cmdカレンダー公表.BackColor = System.Drawing.Color.White
        Me.cmdカレンダー公表.BackgroundImage = My.Resources.Resources.管理ボタン背景_水044_
        Me.cmdカレンダー公表.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダー公表.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダー公表.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.cmdカレンダー公表.Image = CType(resources.GetObject("cmdカレンダー公表.Image"), System.Drawing.Image)
        Me.cmdカレンダー公表.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダー公表.Location = New System.Drawing.Point(242, 29)
        Me.cmdカレンダー公表.Name = "cmdカレンダー公表"
        Me.cmdカレンダー公表.Size = New System.Drawing.Size(38, 35)
        Me.cmdカレンダー公表.TabIndex = 123
        Me.cmdカレンダー公表.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダー公表.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.Color.White
        Me.cmdExit.BackgroundImage = My.Resources.Resources.管理ボタン背景_青045_
        Me.cmdExit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.cmdExit.Image = My.Resources.Resources.戻る小
        Me.cmdExit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExit.Location = New System.Drawing.Point(376, 140)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(119, 45)
        Me.cmdExit.TabIndex = 127
        Me.cmdExit.Text = "  戻る"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdExec
        '
        Me.cmdExec.BackColor = System.Drawing.Color.White
        Me.cmdExec.BackgroundImage = My.Resources.Resources.管理ボタン背景_青045_
        Me.cmdExec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdExec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdExec.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.cmdExec.Image = My.Resources.Resources.プリンタ
        Me.cmdExec.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdExec.Location = New System.Drawing.Point(27, 140)
        Me.cmdExec.Name = "cmdExec"
        Me.cmdExec.Size = New System.Drawing.Size(119, 45)
        Me.cmdExec.TabIndex = 126
        Me.cmdExec.Text = "    実行"
        Me.cmdExec.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(26, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 129
        Me.Label1.Text = "対象期間"
        '
        'cmdカレンダーST
        '
        Me.cmdカレンダーST.BackColor = System.Drawing.Color.White
        Me.cmdカレンダーST.BackgroundImage = My.Resources.Resources.管理ボタン背景_水044_
        Me.cmdカレンダーST.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダーST.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダーST.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.cmdカレンダーST.Image = CType(resources.GetObject("cmdカレンダーST.Image"), System.Drawing.Image)
        Me.cmdカレンダーST.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダーST.Location = New System.Drawing.Point(242, 72)
        Me.cmdカレンダーST.Name = "cmdカレンダーST"
        Me.cmdカレンダーST.Size = New System.Drawing.Size(38, 35)
        Me.cmdカレンダーST.TabIndex = 130
        Me.cmdカレンダーST.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダーST.UseVisualStyleBackColor = False
        '
        'txt期間ST
        '
        Me.txt期間ST.BackColor = System.Drawing.Color.White
        Me.txt期間ST.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt期間ST.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt期間ST.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt期間ST.Location = New System.Drawing.Point(104, 78)
        Me.txt期間ST.MaxLength = 15
        Me.txt期間ST.Name = "txt期間ST"
        Me.txt期間ST.Size = New System.Drawing.Size(138, 23)
        Me.txt期間ST.TabIndex = 131
        Me.txt期間ST.Text = "平成19年12月13日"
        Me.txt期間ST.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt期間ST.WordWrap = False
        '
        'cmdカレンダーEN
        '
        Me.cmdカレンダーEN.BackColor = System.Drawing.Color.White
        Me.cmdカレンダーEN.BackgroundImage = My.Resources.Resources.管理ボタン背景_水044_
        Me.cmdカレンダーEN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdカレンダーEN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdカレンダーEN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.cmdカレンダーEN.Image = CType(resources.GetObject("cmdカレンダーEN.Image"), System.Drawing.Image)
        Me.cmdカレンダーEN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdカレンダーEN.Location = New System.Drawing.Point(462, 72)
        Me.cmdカレンダーEN.Name = "cmdカレンダーEN"
        Me.cmdカレンダーEN.Size = New System.Drawing.Size(38, 35)
        Me.cmdカレンダーEN.TabIndex = 132
        Me.cmdカレンダーEN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdカレンダーEN.UseVisualStyleBackColor = False
        '
        'txt期間EN
        '
        Me.txt期間EN.BackColor = System.Drawing.Color.White
        Me.txt期間EN.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!)
        Me.txt期間EN.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txt期間EN.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt期間EN.Location = New System.Drawing.Point(324, 78)
        Me.txt期間EN.MaxLength = 15
        Me.txt期間EN.Name = "txt期間EN"
        Me.txt期間EN.Size = New System.Drawing.Size(138, 23)
        Me.txt期間EN.TabIndex = 133
        Me.txt期間EN.Text = "平成19年12月13日"
        Me.txt期間EN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txt期間EN.WordWrap = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(289, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 134
        Me.Label3.Text = "～"
        '
        'XlsxCreator1
        '
        Me.XlsxCreator1.ChangeRefSheetAddressMode = False
        Me.XlsxCreator1.DoubleMode = False
        Me.XlsxCreator1.ScaleMode = ExcelCreator6.xlScaleMode.xlAdjustToNone
        Me.XlsxCreator1.TempPath = ""
        '
        'frm公表用帳表
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(507, 198)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdカレンダーEN)
        Me.Controls.Add(Me.txt期間EN)
        Me.Controls.Add(Me.cmdカレンダーST)
        Me.Controls.Add(Me.txt期間ST)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdExec)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdカレンダー公表)
        Me.Controls.Add(Me.txt日付開始)
        Me.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_公表用帳表"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "公表用　帳表"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt期間ST As System.Windows.Forms.TextBox
    Friend WithEvents txt期間EN As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents XlsxCreator1 As ExcelCreator6.XlsxCreator
    Friend WithEvents cmdカレンダー公表 As EturanKanri.CustomButton
    Friend WithEvents cmdカレンダーST As EturanKanri.CustomButton
    Friend WithEvents cmdカレンダーEN As EturanKanri.CustomButton
    Friend WithEvents cmdExec As EturanKanri.CustomButton
    Friend WithEvents cmdExit As EturanKanri.CustomButton
End Class
