<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frm給付情報一括更新
    Inherits EturanKanri.frm給付情報更新ベース

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm給付情報一括更新))
        Me.txtBarcode = New EturanKanri.TextBoxNumber()
        Me.lblH_Barcode = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.eltList = New GrapeCity.Win.ElTabelle.Sheet()
        Me.pnlResetHouseholder = New System.Windows.Forms.Panel()
        Me.chkHouseholderOnlyTarget = New System.Windows.Forms.CheckBox()
        Me.chkResetAllHouseholder = New System.Windows.Forms.CheckBox()
        CType(Me.eltList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlResetHouseholder.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBarcode.Location = New System.Drawing.Point(522, 12)
        Me.txtBarcode.MaxLength = 13
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(170, 28)
        Me.txtBarcode.TabIndex = 0
        Me.txtBarcode.Text = "1234567890123"
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Barcode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Barcode.ForeColor = System.Drawing.Color.White
        Me.lblH_Barcode.Location = New System.Drawing.Point(448, 12)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(75, 28)
        Me.lblH_Barcode.TabIndex = 156
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.Color.White
        Me.btnDelete.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDelete.Image = My.Resources.Resources.消しゴム
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(164, 699)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnDelete.Size = New System.Drawing.Size(107, 33)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "　削除"
        Me.btnDelete.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.White
        Me.btnClear.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClear.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.Image = My.Resources.Resources.消しゴム
        Me.btnClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClear.Location = New System.Drawing.Point(346, 699)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClear.Size = New System.Drawing.Size(120, 34)
        Me.btnClear.TabIndex = 5
        Me.btnClear.Text = "全件クリア"
        Me.btnClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.White
        Me.btnUpdate.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpdate.Image = My.Resources.Resources.更新
        Me.btnUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdate.Location = New System.Drawing.Point(13, 699)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnUpdate.Size = New System.Drawing.Size(125, 34)
        Me.btnUpdate.TabIndex = 3
        Me.btnUpdate.Text = "  更新"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Image = My.Resources.Resources.戻る小
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(888, 699)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(118, 34)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "  戻る"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'eltList
        '
        '
        'eltList.Data
        '
        Me.eltList.Data = CType(resources.GetObject("eltList.Data"), GrapeCity.Win.ElTabelle.SheetData)
        Me.eltList.Location = New System.Drawing.Point(12, 73)
        Me.eltList.Name = "eltList"
        Me.eltList.Size = New System.Drawing.Size(994, 615)
        Me.eltList.TabIndex = 2
        '
        'pnlResetHouseholder
        '
        Me.pnlResetHouseholder.Controls.Add(Me.chkHouseholderOnlyTarget)
        Me.pnlResetHouseholder.Controls.Add(Me.chkResetAllHouseholder)
        Me.pnlResetHouseholder.Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
        Me.pnlResetHouseholder.Location = New System.Drawing.Point(712, 12)
        Me.pnlResetHouseholder.Name = "pnlResetHouseholder"
        Me.pnlResetHouseholder.Size = New System.Drawing.Size(294, 55)
        Me.pnlResetHouseholder.TabIndex = 1
        '
        'chkHouseholderOnlyTarget
        '
        Me.chkHouseholderOnlyTarget.AutoSize = True
        Me.chkHouseholderOnlyTarget.Location = New System.Drawing.Point(20, 29)
        Me.chkHouseholderOnlyTarget.Name = "chkHouseholderOnlyTarget"
        Me.chkHouseholderOnlyTarget.Size = New System.Drawing.Size(262, 20)
        Me.chkHouseholderOnlyTarget.TabIndex = 3
        Me.chkHouseholderOnlyTarget.Text = "現在の対象者から代表者を選択する"
        Me.chkHouseholderOnlyTarget.UseVisualStyleBackColor = True
        '
        'chkResetAllHouseholder
        '
        Me.chkResetAllHouseholder.AutoSize = True
        Me.chkResetAllHouseholder.Location = New System.Drawing.Point(3, 3)
        Me.chkResetAllHouseholder.Name = "chkResetAllHouseholder"
        Me.chkResetAllHouseholder.Size = New System.Drawing.Size(249, 20)
        Me.chkResetAllHouseholder.TabIndex = 2
        Me.chkResetAllHouseholder.Text = "給付情報の代表者を設定しなおす"
        Me.chkResetAllHouseholder.UseVisualStyleBackColor = True
        '
        'frm給付情報一括更新
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1018, 743)
        Me.Controls.Add(Me.pnlResetHouseholder)
        Me.Controls.Add(Me.eltList)
        Me.Controls.Add(Me.txtBarcode)
        Me.Controls.Add(Me.lblH_Barcode)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnClose)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.MinimizeBox = False
        Me.Name = "frm給付情報一括更新"
        Me.Text = "指定給付情報更新"
        CType(Me.eltList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlResetHouseholder.ResumeLayout(False)
        Me.pnlResetHouseholder.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBarcode As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_Barcode As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnClear As System.Windows.Forms.Button
    Public WithEvents btnUpdate As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents eltList As GrapeCity.Win.ElTabelle.Sheet
    Friend WithEvents pnlResetHouseholder As System.Windows.Forms.Panel
    Friend WithEvents chkHouseholderOnlyTarget As System.Windows.Forms.CheckBox
    Friend WithEvents chkResetAllHouseholder As System.Windows.Forms.CheckBox
End Class
