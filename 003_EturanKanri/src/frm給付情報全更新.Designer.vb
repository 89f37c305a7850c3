<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm給付情報全更新
    Inherits frm給付情報更新ベース

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlLogo1 = New System.Windows.Forms.Panel()
        Me.pnlLogo0 = New System.Windows.Forms.Panel()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lblH_Count = New EturanKanri.LabelNoClear()
        Me.lblFixMessage = New EturanKanri.LabelNoClear()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblH_Target = New EturanKanri.LabelNoClear()
        Me.lblTarget = New System.Windows.Forms.Label()
        Me.pnlSetting = New System.Windows.Forms.Panel()
        Me.pnlCondition = New System.Windows.Forms.Panel()
        Me.chkProgress未申請P = New System.Windows.Forms.CheckBox()
        Me.chkProgress口座登録P = New System.Windows.Forms.CheckBox()
        Me.chkProgress審査P = New System.Windows.Forms.CheckBox()
        Me.chkProgress受付P = New System.Windows.Forms.CheckBox()
        Me.chkUseCondition = New System.Windows.Forms.CheckBox()
        Me.pnlResetHouseholder = New System.Windows.Forms.Panel()
        Me.chkHouseholderOnlyTarget = New System.Windows.Forms.CheckBox()
        Me.chkResetAllHouseholder = New System.Windows.Forms.CheckBox()
        Me.pnlSetting.SuspendLayout()
        Me.pnlCondition.SuspendLayout()
        Me.pnlResetHouseholder.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLogo1
        '
        Me.pnlLogo1.BackColor = System.Drawing.Color.Transparent
        Me.pnlLogo1.BackgroundImage = My.Resources.子育て画面ロゴ
        Me.pnlLogo1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlLogo1.Location = New System.Drawing.Point(318, 30)
        Me.pnlLogo1.Name = "pnlLogo1"
        Me.pnlLogo1.Size = New System.Drawing.Size(159, 60)
        Me.pnlLogo1.TabIndex = 251
        '
        'pnlLogo0
        '
        Me.pnlLogo0.BackColor = System.Drawing.Color.Transparent
        Me.pnlLogo0.BackgroundImage = My.Resources.臨時画面ロゴ
        Me.pnlLogo0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pnlLogo0.Location = New System.Drawing.Point(380, 12)
        Me.pnlLogo0.Name = "pnlLogo0"
        Me.pnlLogo0.Size = New System.Drawing.Size(102, 102)
        Me.pnlLogo0.TabIndex = 250
        '
        'lblCount
        '
        Me.lblCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCount.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCount.Location = New System.Drawing.Point(267, 136)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(140, 25)
        Me.lblCount.TabIndex = 253
        Me.lblCount.Text = "100,000,000"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblH_Count
        '
        Me.lblH_Count.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Count.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Count.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Count.ForeColor = System.Drawing.Color.White
        Me.lblH_Count.Location = New System.Drawing.Point(88, 136)
        Me.lblH_Count.Name = "lblH_Count"
        Me.lblH_Count.Size = New System.Drawing.Size(180, 25)
        Me.lblH_Count.TabIndex = 254
        Me.lblH_Count.Text = "更新済み給付情報件数"
        Me.lblH_Count.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFixMessage
        '
        Me.lblFixMessage.AutoSize = True
        Me.lblFixMessage.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFixMessage.Location = New System.Drawing.Point(12, 42)
        Me.lblFixMessage.Name = "lblFixMessage"
        Me.lblFixMessage.Size = New System.Drawing.Size(265, 48)
        Me.lblFixMessage.TabIndex = 255
        Me.lblFixMessage.Text = "給付情報の給付対象者人数・給付額を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "最新の状態に更新します。"
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgress.Location = New System.Drawing.Point(12, 193)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(470, 28)
        Me.lblProgress.TabIndex = 256
        Me.lblProgress.Text = "Progress" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.White
        Me.btnUpdate.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.btnUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUpdate.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpdate.Image = My.Resources.更新
        Me.btnUpdate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpdate.Location = New System.Drawing.Point(12, 430)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(214, 59)
        Me.btnUpdate.TabIndex = 1
        Me.btnUpdate.Text = "　　給付情報更新"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.BackgroundImage = My.Resources.臨時画面戻るボタン背景
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Image = My.Resources.戻る小
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(371, 430)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(111, 59)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "  戻る"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lblH_Target
        '
        Me.lblH_Target.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Target.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Target.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Target.ForeColor = System.Drawing.Color.White
        Me.lblH_Target.Location = New System.Drawing.Point(88, 160)
        Me.lblH_Target.Name = "lblH_Target"
        Me.lblH_Target.Size = New System.Drawing.Size(180, 25)
        Me.lblH_Target.TabIndex = 258
        Me.lblH_Target.Text = "対象給付情報件数"
        Me.lblH_Target.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTarget
        '
        Me.lblTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTarget.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTarget.Location = New System.Drawing.Point(267, 160)
        Me.lblTarget.Name = "lblTarget"
        Me.lblTarget.Size = New System.Drawing.Size(140, 25)
        Me.lblTarget.TabIndex = 257
        Me.lblTarget.Text = "100,000,000"
        Me.lblTarget.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlSetting
        '
        Me.pnlSetting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSetting.Controls.Add(Me.pnlCondition)
        Me.pnlSetting.Controls.Add(Me.pnlResetHouseholder)
        Me.pnlSetting.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.pnlSetting.Location = New System.Drawing.Point(77, 224)
        Me.pnlSetting.Name = "pnlSetting"
        Me.pnlSetting.Size = New System.Drawing.Size(340, 184)
        Me.pnlSetting.TabIndex = 0
        '
        'pnlCondition
        '
        Me.pnlCondition.Controls.Add(Me.chkProgress未申請P)
        Me.pnlCondition.Controls.Add(Me.chkProgress口座登録P)
        Me.pnlCondition.Controls.Add(Me.chkProgress審査P)
        Me.pnlCondition.Controls.Add(Me.chkProgress受付P)
        Me.pnlCondition.Controls.Add(Me.chkUseCondition)
        Me.pnlCondition.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlCondition.Location = New System.Drawing.Point(3, 3)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(333, 126)
        Me.pnlCondition.TabIndex = 0
        '
        'chkProgress未申請P
        '
        Me.chkProgress未申請P.AutoSize = True
        Me.chkProgress未申請P.Location = New System.Drawing.Point(31, 103)
        Me.chkProgress未申請P.Name = "chkProgress未申請P"
        Me.chkProgress未申請P.Size = New System.Drawing.Size(71, 19)
        Me.chkProgress未申請P.TabIndex = 4
        Me.chkProgress未申請P.Tag = ""
        Me.chkProgress未申請P.Text = "未申請"
        Me.chkProgress未申請P.UseVisualStyleBackColor = True
        '
        'chkProgress口座登録P
        '
        Me.chkProgress口座登録P.AutoSize = True
        Me.chkProgress口座登録P.Location = New System.Drawing.Point(31, 78)
        Me.chkProgress口座登録P.Name = "chkProgress口座登録P"
        Me.chkProgress口座登録P.Size = New System.Drawing.Size(144, 19)
        Me.chkProgress口座登録P.TabIndex = 3
        Me.chkProgress口座登録P.Tag = ""
        Me.chkProgress口座登録P.Text = "口座情報入力済み"
        Me.chkProgress口座登録P.UseVisualStyleBackColor = True
        '
        'chkProgress審査P
        '
        Me.chkProgress審査P.AutoSize = True
        Me.chkProgress審査P.Location = New System.Drawing.Point(31, 53)
        Me.chkProgress審査P.Name = "chkProgress審査P"
        Me.chkProgress審査P.Size = New System.Drawing.Size(134, 19)
        Me.chkProgress審査P.TabIndex = 2
        Me.chkProgress審査P.Tag = ""
        Me.chkProgress審査P.Text = "審査OK・審査NG"
        Me.chkProgress審査P.UseVisualStyleBackColor = True
        '
        'chkProgress受付P
        '
        Me.chkProgress受付P.AutoSize = True
        Me.chkProgress受付P.Location = New System.Drawing.Point(31, 28)
        Me.chkProgress受付P.Name = "chkProgress受付P"
        Me.chkProgress受付P.Size = New System.Drawing.Size(84, 19)
        Me.chkProgress受付P.TabIndex = 1
        Me.chkProgress受付P.Tag = ""
        Me.chkProgress受付P.Text = "受付済み"
        Me.chkProgress受付P.UseVisualStyleBackColor = True
        '
        'chkUseCondition
        '
        Me.chkUseCondition.AutoSize = True
        Me.chkUseCondition.Location = New System.Drawing.Point(3, 3)
        Me.chkUseCondition.Name = "chkUseCondition"
        Me.chkUseCondition.Size = New System.Drawing.Size(300, 19)
        Me.chkUseCondition.TabIndex = 0
        Me.chkUseCondition.Text = "指定した進捗状況の給付情報だけを更新する"
        Me.chkUseCondition.UseVisualStyleBackColor = True
        '
        'pnlResetHouseholder
        '
        Me.pnlResetHouseholder.Controls.Add(Me.chkHouseholderOnlyTarget)
        Me.pnlResetHouseholder.Controls.Add(Me.chkResetAllHouseholder)
        Me.pnlResetHouseholder.Location = New System.Drawing.Point(3, 131)
        Me.pnlResetHouseholder.Name = "pnlResetHouseholder"
        Me.pnlResetHouseholder.Size = New System.Drawing.Size(333, 48)
        Me.pnlResetHouseholder.TabIndex = 1
        '
        'chkHouseholderOnlyTarget
        '
        Me.chkHouseholderOnlyTarget.AutoSize = True
        Me.chkHouseholderOnlyTarget.Location = New System.Drawing.Point(31, 26)
        Me.chkHouseholderOnlyTarget.Name = "chkHouseholderOnlyTarget"
        Me.chkHouseholderOnlyTarget.Size = New System.Drawing.Size(245, 19)
        Me.chkHouseholderOnlyTarget.TabIndex = 1
        Me.chkHouseholderOnlyTarget.Text = "現在の対象者から代表者を選択する"
        Me.chkHouseholderOnlyTarget.UseVisualStyleBackColor = True
        '
        'chkResetAllHouseholder
        '
        Me.chkResetAllHouseholder.AutoSize = True
        Me.chkResetAllHouseholder.Location = New System.Drawing.Point(3, 4)
        Me.chkResetAllHouseholder.Name = "chkResetAllHouseholder"
        Me.chkResetAllHouseholder.Size = New System.Drawing.Size(233, 19)
        Me.chkResetAllHouseholder.TabIndex = 0
        Me.chkResetAllHouseholder.Text = "給付情報の代表者を設定しなおす"
        Me.chkResetAllHouseholder.UseVisualStyleBackColor = True
        '
        'frm給付情報全更新
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(494, 502)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlSetting)
        Me.Controls.Add(Me.lblH_Target)
        Me.Controls.Add(Me.lblTarget)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblFixMessage)
        Me.Controls.Add(Me.lblH_Count)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.pnlLogo1)
        Me.Controls.Add(Me.pnlLogo0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.MinimizeBox = False
        Me.Name = "frm給付情報全更新"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = LOG_FILE_NAME_PROVISION
        Me.pnlSetting.ResumeLayout(False)
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlCondition.PerformLayout()
        Me.pnlResetHouseholder.ResumeLayout(False)
        Me.pnlResetHouseholder.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlLogo1 As System.Windows.Forms.Panel
    Friend WithEvents pnlLogo0 As System.Windows.Forms.Panel
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblH_Count As EturanKanri.LabelNoClear
    Friend WithEvents lblFixMessage As EturanKanri.LabelNoClear
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblH_Target As EturanKanri.LabelNoClear
    Friend WithEvents lblTarget As System.Windows.Forms.Label
    Friend WithEvents pnlSetting As System.Windows.Forms.Panel
    Friend WithEvents pnlCondition As System.Windows.Forms.Panel
    Friend WithEvents chkProgress口座登録P As System.Windows.Forms.CheckBox
    Friend WithEvents chkProgress審査P As System.Windows.Forms.CheckBox
    Friend WithEvents chkProgress受付P As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseCondition As System.Windows.Forms.CheckBox
    Friend WithEvents chkProgress未申請P As System.Windows.Forms.CheckBox
    Friend WithEvents pnlResetHouseholder As System.Windows.Forms.Panel
    Friend WithEvents chkHouseholderOnlyTarget As System.Windows.Forms.CheckBox
    Friend WithEvents chkResetAllHouseholder As System.Windows.Forms.CheckBox

End Class
