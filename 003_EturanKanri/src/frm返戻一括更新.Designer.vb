<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm返戻一括更新
    Inherits EturanKanri.frm受付一括系ベース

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm返戻一括更新))
        Me.elt一覧 = New GrapeCity.Win.ElTabelle.Sheet()
        Me.cmd戻る = New System.Windows.Forms.Button()
        Me.cmd更新 = New System.Windows.Forms.Button()
        Me.cmd貼り付け = New System.Windows.Forms.Button()
        Me.cmd全て解除 = New System.Windows.Forms.Button()
        Me.txtBarcode = New EturanKanri.TextBoxNumber()
        Me.lblH_Barcode = New System.Windows.Forms.Label()
        Me.cmbReason = New System.Windows.Forms.ComboBox()
        Me.lblH_Reason = New System.Windows.Forms.Label()
        CType(Me.elt一覧, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'elt一覧
        '
        Me.elt一覧.Data = CType(resources.GetObject("elt一覧.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.elt一覧.Location = New System.Drawing.Point(12, 60)
        Me.elt一覧.Name = "elt一覧"
        Me.elt一覧.Size = New System.Drawing.Size(994, 628)
        Me.elt一覧.TabIndex = 5
        '
        'cmd戻る
        '
        Me.cmd戻る.BackColor = System.Drawing.Color.White
        Me.cmd戻る.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd戻る.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd戻る.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd戻る.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd戻る.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd戻る.Image = My.Resources.Resources.戻る小
        Me.cmd戻る.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd戻る.Location = New System.Drawing.Point(887, 699)
        Me.cmd戻る.Name = "cmd戻る"
        Me.cmd戻る.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd戻る.Size = New System.Drawing.Size(118, 34)
        Me.cmd戻る.TabIndex = 10
        Me.cmd戻る.Text = "  戻る"
        Me.cmd戻る.UseVisualStyleBackColor = False
        '
        'cmd更新
        '
        Me.cmd更新.BackColor = System.Drawing.Color.White
        Me.cmd更新.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd更新.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd更新.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd更新.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd更新.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd更新.Image = My.Resources.Resources.更新
        Me.cmd更新.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd更新.Location = New System.Drawing.Point(12, 699)
        Me.cmd更新.Name = "cmd更新"
        Me.cmd更新.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd更新.Size = New System.Drawing.Size(125, 34)
        Me.cmd更新.TabIndex = 9
        Me.cmd更新.Text = "  登録"
        Me.cmd更新.UseVisualStyleBackColor = False
        '
        'cmd貼り付け
        '
        Me.cmd貼り付け.BackColor = System.Drawing.Color.White
        Me.cmd貼り付け.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd貼り付け.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd貼り付け.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd貼り付け.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd貼り付け.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd貼り付け.Image = My.Resources.Resources.消しゴム
        Me.cmd貼り付け.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd貼り付け.Location = New System.Drawing.Point(345, 700)
        Me.cmd貼り付け.Name = "cmd貼り付け"
        Me.cmd貼り付け.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd貼り付け.Size = New System.Drawing.Size(120, 34)
        Me.cmd貼り付け.TabIndex = 9
        Me.cmd貼り付け.Text = "全件クリア"
        Me.cmd貼り付け.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd貼り付け.UseVisualStyleBackColor = False
        '
        'cmd全て解除
        '
        Me.cmd全て解除.BackColor = System.Drawing.Color.White
        Me.cmd全て解除.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.cmd全て解除.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmd全て解除.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmd全て解除.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd全て解除.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmd全て解除.Image = My.Resources.Resources.消しゴム
        Me.cmd全て解除.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd全て解除.Location = New System.Drawing.Point(163, 700)
        Me.cmd全て解除.Name = "cmd全て解除"
        Me.cmd全て解除.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmd全て解除.Size = New System.Drawing.Size(107, 33)
        Me.cmd全て解除.TabIndex = 8
        Me.cmd全て解除.Text = "　削除"
        Me.cmd全て解除.UseVisualStyleBackColor = False
        '
        'txtBarcode
        '
        Me.txtBarcode.AcceptsReturn = True
        Me.txtBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBarcode.Location = New System.Drawing.Point(535, 16)
        Me.txtBarcode.MaxLength = 13
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(170, 28)
        Me.txtBarcode.TabIndex = 2
        Me.txtBarcode.Text = "1234567890123"
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Barcode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Barcode.ForeColor = System.Drawing.Color.White
        Me.lblH_Barcode.Location = New System.Drawing.Point(461, 16)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(75, 28)
        Me.lblH_Barcode.TabIndex = 150
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbReason
        '
        Me.cmbReason.BackColor = System.Drawing.Color.White
        Me.cmbReason.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmbReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReason.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbReason.FormattingEnabled = True
        Me.cmbReason.Location = New System.Drawing.Point(87, 16)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(300, 27)
        Me.cmbReason.TabIndex = 1
        '
        'lblH_Reason
        '
        Me.lblH_Reason.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Reason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Reason.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Reason.ForeColor = System.Drawing.Color.White
        Me.lblH_Reason.Location = New System.Drawing.Point(12, 16)
        Me.lblH_Reason.Name = "lblH_Reason"
        Me.lblH_Reason.Size = New System.Drawing.Size(75, 29)
        Me.lblH_Reason.TabIndex = 152
        Me.lblH_Reason.Text = "返戻理由"
        Me.lblH_Reason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm返戻一括更新
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1018, 743)
        Me.Controls.Add(Me.cmbReason)
        Me.Controls.Add(Me.lblH_Reason)
        Me.Controls.Add(Me.txtBarcode)
        Me.Controls.Add(Me.lblH_Barcode)
        Me.Controls.Add(Me.cmd全て解除)
        Me.Controls.Add(Me.cmd貼り付け)
        Me.Controls.Add(Me.cmd更新)
        Me.Controls.Add(Me.elt一覧)
        Me.Controls.Add(Me.cmd戻る)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frm返戻一括更新"
        Me.Text = "返戻一括更新"
        CType(Me.elt一覧, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Public WithEvents cmd更新 As System.Windows.Forms.Button
    Public WithEvents cmd貼り付け As System.Windows.Forms.Button
    Friend WithEvents cmd全て解除 As System.Windows.Forms.Button
    Friend WithEvents txtBarcode As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_Barcode As System.Windows.Forms.Label
    Friend WithEvents cmbReason As System.Windows.Forms.ComboBox
    Friend WithEvents lblH_Reason As System.Windows.Forms.Label
    Friend WithEvents elt一覧 As GrapeCity.Win.ElTabelle.Sheet
End Class
