<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ButtonExi1 = New Controls.ButtonExi
        Me.ButtonExi2 = New Controls.ButtonExi
        Me.ButtonExi3 = New Controls.ButtonExi
        Me.TextBoxEx1 = New Controls.TextBoxEx
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxEx2 = New Controls.TextBoxEx
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxEx3 = New Controls.TextBoxEx
        Me.ButtonExi4 = New Controls.ButtonExi
        Me.ButtonExi5 = New Controls.ButtonExi
        Me.ButtonExi6 = New Controls.ButtonExi
        Me.ButtonExi7 = New Controls.ButtonExi
        Me.Lst_Log = New System.Windows.Forms.ListBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.XlsxCreator1 = New ExcelCreator6.XlsxCreator(Me.components)
        Me.SuspendLayout()
        '
        'ButtonExi1
        '
        Me.ButtonExi1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExi1.BackColorFocusOff = System.Drawing.SystemColors.Control
        Me.ButtonExi1.BackColorFocusOn = System.Drawing.Color.Pink
        Me.ButtonExi1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExi1.Location = New System.Drawing.Point(754, 183)
        Me.ButtonExi1.Name = "ButtonExi1"
        Me.ButtonExi1.Size = New System.Drawing.Size(81, 46)
        Me.ButtonExi1.TabIndex = 6
        Me.ButtonExi1.Text = "閉じる"
        Me.ButtonExi1.UseVisualStyleBackColor = True
        '
        'ButtonExi2
        '
        Me.ButtonExi2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExi2.BackColorFocusOff = System.Drawing.SystemColors.Control
        Me.ButtonExi2.BackColorFocusOn = System.Drawing.Color.Pink
        Me.ButtonExi2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExi2.Location = New System.Drawing.Point(680, 183)
        Me.ButtonExi2.Name = "ButtonExi2"
        Me.ButtonExi2.Size = New System.Drawing.Size(68, 46)
        Me.ButtonExi2.TabIndex = 5
        Me.ButtonExi2.Text = "作 成"
        Me.ButtonExi2.UseVisualStyleBackColor = True
        '
        'ButtonExi3
        '
        Me.ButtonExi3.BackColorFocusOff = System.Drawing.SystemColors.Control
        Me.ButtonExi3.BackColorFocusOn = System.Drawing.Color.Pink
        Me.ButtonExi3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExi3.Location = New System.Drawing.Point(667, 100)
        Me.ButtonExi3.Name = "ButtonExi3"
        Me.ButtonExi3.Size = New System.Drawing.Size(159, 29)
        Me.ButtonExi3.TabIndex = 3
        Me.ButtonExi3.Text = "設計 内容Chek"
        Me.ButtonExi3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExi3.UseVisualStyleBackColor = True
        '
        'TextBoxEx1
        '
        Me.TextBoxEx1.Location = New System.Drawing.Point(137, 10)
        Me.TextBoxEx1.Name = "TextBoxEx1"
        Me.TextBoxEx1.Size = New System.Drawing.Size(663, 22)
        Me.TextBoxEx1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "設計ファイル"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 20)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "CSV ファイル"
        '
        'TextBoxEx2
        '
        Me.TextBoxEx2.Location = New System.Drawing.Point(137, 38)
        Me.TextBoxEx2.Name = "TextBoxEx2"
        Me.TextBoxEx2.Size = New System.Drawing.Size(663, 22)
        Me.TextBoxEx2.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "List ファイル"
        '
        'TextBoxEx3
        '
        Me.TextBoxEx3.Location = New System.Drawing.Point(137, 66)
        Me.TextBoxEx3.Name = "TextBoxEx3"
        Me.TextBoxEx3.Size = New System.Drawing.Size(663, 22)
        Me.TextBoxEx3.TabIndex = 2
        '
        'ButtonExi4
        '
        Me.ButtonExi4.BackColorFocusOff = System.Drawing.SystemColors.Control
        Me.ButtonExi4.BackColorFocusOn = System.Drawing.Color.Pink
        Me.ButtonExi4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExi4.Location = New System.Drawing.Point(799, 10)
        Me.ButtonExi4.Name = "ButtonExi4"
        Me.ButtonExi4.Size = New System.Drawing.Size(29, 22)
        Me.ButtonExi4.TabIndex = 9
        Me.ButtonExi4.Text = "…"
        Me.ButtonExi4.UseVisualStyleBackColor = True
        '
        'ButtonExi5
        '
        Me.ButtonExi5.BackColorFocusOff = System.Drawing.SystemColors.Control
        Me.ButtonExi5.BackColorFocusOn = System.Drawing.Color.Pink
        Me.ButtonExi5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExi5.Location = New System.Drawing.Point(799, 38)
        Me.ButtonExi5.Name = "ButtonExi5"
        Me.ButtonExi5.Size = New System.Drawing.Size(29, 22)
        Me.ButtonExi5.TabIndex = 10
        Me.ButtonExi5.Text = "…"
        Me.ButtonExi5.UseVisualStyleBackColor = True
        '
        'ButtonExi6
        '
        Me.ButtonExi6.BackColorFocusOff = System.Drawing.SystemColors.Control
        Me.ButtonExi6.BackColorFocusOn = System.Drawing.Color.Pink
        Me.ButtonExi6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExi6.Location = New System.Drawing.Point(799, 66)
        Me.ButtonExi6.Name = "ButtonExi6"
        Me.ButtonExi6.Size = New System.Drawing.Size(29, 22)
        Me.ButtonExi6.TabIndex = 11
        Me.ButtonExi6.Text = "…"
        Me.ButtonExi6.UseVisualStyleBackColor = True
        '
        'ButtonExi7
        '
        Me.ButtonExi7.BackColorFocusOff = System.Drawing.SystemColors.Control
        Me.ButtonExi7.BackColorFocusOn = System.Drawing.Color.Pink
        Me.ButtonExi7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonExi7.Location = New System.Drawing.Point(667, 128)
        Me.ButtonExi7.Name = "ButtonExi7"
        Me.ButtonExi7.Size = New System.Drawing.Size(159, 29)
        Me.ButtonExi7.TabIndex = 4
        Me.ButtonExi7.Text = "テスト出力(１頁)"
        Me.ButtonExi7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExi7.UseVisualStyleBackColor = True
        '
        'Lst_Log
        '
        Me.Lst_Log.Font = New System.Drawing.Font("HG明朝E", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lst_Log.FormattingEnabled = True
        Me.Lst_Log.ItemHeight = 12
        Me.Lst_Log.Location = New System.Drawing.Point(11, 100)
        Me.Lst_Log.Name = "Lst_Log"
        Me.Lst_Log.Size = New System.Drawing.Size(643, 112)
        Me.Lst_Log.TabIndex = 13
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(11, 211)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(643, 16)
        Me.PBar1.TabIndex = 14
        '
        'XlsxCreator1
        '
        Me.XlsxCreator1.ChangeRefSheetAddressMode = False
        Me.XlsxCreator1.DoubleMode = False
        Me.XlsxCreator1.ScaleMode = ExcelCreator6.xlScaleMode.xlScale4
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(840, 234)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.Lst_Log)
        Me.Controls.Add(Me.ButtonExi7)
        Me.Controls.Add(Me.ButtonExi6)
        Me.Controls.Add(Me.ButtonExi5)
        Me.Controls.Add(Me.ButtonExi4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxEx3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxEx2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxEx1)
        Me.Controls.Add(Me.ButtonExi3)
        Me.Controls.Add(Me.ButtonExi2)
        Me.Controls.Add(Me.ButtonExi1)
        Me.Font = New System.Drawing.Font("HG明朝E", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "iDirect2"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonExi1 As Controls.ButtonExi
    Friend WithEvents ButtonExi2 As Controls.ButtonExi
    Friend WithEvents ButtonExi3 As Controls.ButtonExi
    Friend WithEvents TextBoxEx1 As Controls.TextBoxEx
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEx2 As Controls.TextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxEx3 As Controls.TextBoxEx
    Friend WithEvents ButtonExi4 As Controls.ButtonExi
    Friend WithEvents ButtonExi5 As Controls.ButtonExi
    Friend WithEvents ButtonExi6 As Controls.ButtonExi
    Friend WithEvents ButtonExi7 As Controls.ButtonExi
    Friend WithEvents Lst_Log As System.Windows.Forms.ListBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents XlsxCreator1 As ExcelCreator6.XlsxCreator

End Class
