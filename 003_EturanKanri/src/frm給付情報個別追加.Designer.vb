<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm給付情報個別追加
    Inherits frm名簿データ個別更新ベース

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
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.btnDecision = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.txtBarcode = New EturanKanri.TextBoxNumber()
        Me.lblH_Barcode = New System.Windows.Forms.Label()
        Me.lblH_FamilyCode = New System.Windows.Forms.Label()
        Me.txtFamilyCode = New EturanKanri.TextBoxNumber()
        Me.rdoNationality1 = New System.Windows.Forms.RadioButton()
        Me.rdoNationality0 = New System.Windows.Forms.RadioButton()
        Me.lblH_Nationality = New System.Windows.Forms.Label()
        Me.pnlInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(12, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(272, 16)
        Me.lblMessage.TabIndex = 252
        Me.lblMessage.Text = "この内容で*給付情報を作成します。"
        '
        'btnDecision
        '
        Me.btnDecision.BackColor = System.Drawing.Color.White
        Me.btnDecision.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDecision.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDecision.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDecision.Image = My.Resources.Resources.選択
        Me.btnDecision.Location = New System.Drawing.Point(12, 189)
        Me.btnDecision.Name = "btnDecision"
        Me.btnDecision.Size = New System.Drawing.Size(125, 34)
        Me.btnDecision.TabIndex = 1
        Me.btnDecision.Text = "決定"
        Me.btnDecision.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnDecision.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.White
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Image = My.Resources.Resources.戻る小
        Me.btnCancel.Location = New System.Drawing.Point(354, 189)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(118, 34)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "   戻る"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pnlInfo
        '
        Me.pnlInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInfo.Controls.Add(Me.txtBarcode)
        Me.pnlInfo.Controls.Add(Me.lblH_Barcode)
        Me.pnlInfo.Controls.Add(Me.lblH_FamilyCode)
        Me.pnlInfo.Controls.Add(Me.txtFamilyCode)
        Me.pnlInfo.Controls.Add(Me.rdoNationality1)
        Me.pnlInfo.Controls.Add(Me.rdoNationality0)
        Me.pnlInfo.Controls.Add(Me.lblH_Nationality)
        Me.pnlInfo.Location = New System.Drawing.Point(12, 42)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(460, 126)
        Me.pnlInfo.TabIndex = 0
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.Color.White
        Me.txtBarcode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBarcode.Location = New System.Drawing.Point(313, 71)
        Me.txtBarcode.MaxLength = 13
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(111, 23)
        Me.txtBarcode.TabIndex = 3
        Me.txtBarcode.Text = "1234567890123"
        Me.txtBarcode.WordWrap = False
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.AutoSize = True
        Me.lblH_Barcode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Barcode.Location = New System.Drawing.Point(219, 74)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(88, 16)
        Me.lblH_Barcode.TabIndex = 298
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblH_FamilyCode
        '
        Me.lblH_FamilyCode.AutoSize = True
        Me.lblH_FamilyCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FamilyCode.Location = New System.Drawing.Point(43, 74)
        Me.lblH_FamilyCode.Name = "lblH_FamilyCode"
        Me.lblH_FamilyCode.Size = New System.Drawing.Size(56, 16)
        Me.lblH_FamilyCode.TabIndex = 296
        Me.lblH_FamilyCode.Text = "世帯CD"
        Me.lblH_FamilyCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFamilyCode
        '
        Me.txtFamilyCode.BackColor = System.Drawing.Color.White
        Me.txtFamilyCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtFamilyCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFamilyCode.Location = New System.Drawing.Point(105, 71)
        Me.txtFamilyCode.MaxLength = 10
        Me.txtFamilyCode.Name = "txtFamilyCode"
        Me.txtFamilyCode.Size = New System.Drawing.Size(96, 23)
        Me.txtFamilyCode.TabIndex = 2
        Me.txtFamilyCode.Text = "1234567890"
        Me.txtFamilyCode.WordWrap = False
        '
        'rdoNationality1
        '
        Me.rdoNationality1.BackColor = System.Drawing.Color.Transparent
        Me.rdoNationality1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.rdoNationality1.Location = New System.Drawing.Point(187, 30)
        Me.rdoNationality1.Name = "rdoNationality1"
        Me.rdoNationality1.Size = New System.Drawing.Size(65, 23)
        Me.rdoNationality1.TabIndex = 1
        Me.rdoNationality1.Text = "外国"
        Me.rdoNationality1.UseVisualStyleBackColor = False
        '
        'rdoNationality0
        '
        Me.rdoNationality0.BackColor = System.Drawing.Color.Transparent
        Me.rdoNationality0.Checked = True
        Me.rdoNationality0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.rdoNationality0.Location = New System.Drawing.Point(116, 30)
        Me.rdoNationality0.Name = "rdoNationality0"
        Me.rdoNationality0.Size = New System.Drawing.Size(65, 23)
        Me.rdoNationality0.TabIndex = 0
        Me.rdoNationality0.TabStop = True
        Me.rdoNationality0.Text = "日本"
        Me.rdoNationality0.UseVisualStyleBackColor = False
        '
        'lblH_Nationality
        '
        Me.lblH_Nationality.AutoSize = True
        Me.lblH_Nationality.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Nationality.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblH_Nationality.Location = New System.Drawing.Point(27, 32)
        Me.lblH_Nationality.Name = "lblH_Nationality"
        Me.lblH_Nationality.Size = New System.Drawing.Size(72, 16)
        Me.lblH_Nationality.TabIndex = 290
        Me.lblH_Nationality.Text = "国籍区分"
        '
        'frm給付情報個別追加
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 235)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.btnDecision)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblMessage)
        Me.MinimizeBox = False
        Me.Name = "frm給付情報個別追加"
        Me.ShowInTaskbar = False
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnDecision As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents lblH_Nationality As System.Windows.Forms.Label
    Friend WithEvents rdoNationality1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNationality0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblH_FamilyCode As System.Windows.Forms.Label
    Friend WithEvents txtFamilyCode As EturanKanri.TextBoxNumber
    Friend WithEvents txtBarcode As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_Barcode As System.Windows.Forms.Label
End Class
