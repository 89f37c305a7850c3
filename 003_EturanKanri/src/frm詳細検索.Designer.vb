<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm詳細検索
    Inherits EturanKanri.frm受付系画面ベース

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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.pnlPerson = New System.Windows.Forms.Panel()
        Me.txtAddressCode = New System.Windows.Forms.TextBox()
        Me.lblH_AddressCode = New EturanKanri.LabelNoClear()
        Me.pnlNationality = New System.Windows.Forms.Panel()
        Me.rdoNationality1 = New System.Windows.Forms.RadioButton()
        Me.rdoNationality0 = New System.Windows.Forms.RadioButton()
        Me.lblH_Nationality = New EturanKanri.LabelNoClear()
        Me.txtPersonNo = New EturanKanri.TextBoxNumber()
        Me.txtPersonBD = New EturanKanri.TextBoxDate()
        Me.lblH_PersonName = New EturanKanri.LabelNoClear()
        Me.btnPersonBD = New EturanKanri.ButtonCalendar()
        Me.lblH_PersonNo = New EturanKanri.LabelNoClear()
        Me.txtPersonNameKana = New EturanKanri.TextBoxKana()
        Me.lblH_PersonNameKana = New EturanKanri.LabelNoClear()
        Me.txtPersonName = New System.Windows.Forms.TextBox()
        Me.lblH_ProvideNo = New EturanKanri.LabelNoClear()
        Me.txtProvideNo = New EturanKanri.TextBoxNumber()
        Me.lblH_SendDocNo = New EturanKanri.LabelNoClear()
        Me.txtSendDocNo = New EturanKanri.TextBoxNumber()
        Me.pnlFamily = New System.Windows.Forms.Panel()
        Me.txtFamilyCode = New EturanKanri.TextBoxNumber()
        Me.lblH_FamilyCode = New EturanKanri.LabelNoClear()
        Me.pnlPerson.SuspendLayout()
        Me.pnlNationality.SuspendLayout()
        Me.pnlFamily.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.btnCancel.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Image = My.Resources.Resources.戻る小
        Me.btnCancel.Location = New System.Drawing.Point(510, 255)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btnCancel.Size = New System.Drawing.Size(90, 55)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(205, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.btnSearch.BackgroundImage = My.Resources.Resources.臨時画面検索ボタン
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.btnSearch.Image = My.Resources.Resources.検索小
        Me.btnSearch.Location = New System.Drawing.Point(155, 255)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(90, 55)
        Me.btnSearch.TabIndex = 2
        Me.btnSearch.Text = "検索"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'pnlPerson
        '
        Me.pnlPerson.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPerson.Controls.Add(Me.txtFamilyCode)
        Me.pnlPerson.Controls.Add(Me.lblH_FamilyCode)
        Me.pnlPerson.Controls.Add(Me.txtAddressCode)
        Me.pnlPerson.Controls.Add(Me.lblH_AddressCode)
        Me.pnlPerson.Controls.Add(Me.pnlNationality)
        Me.pnlPerson.Controls.Add(Me.lblH_Nationality)
        Me.pnlPerson.Controls.Add(Me.txtPersonNo)
        Me.pnlPerson.Controls.Add(Me.txtPersonBD)
        Me.pnlPerson.Controls.Add(Me.lblH_PersonName)
        Me.pnlPerson.Controls.Add(Me.btnPersonBD)
        Me.pnlPerson.Controls.Add(Me.lblH_PersonNo)
        Me.pnlPerson.Controls.Add(Me.txtPersonNameKana)
        Me.pnlPerson.Controls.Add(Me.lblH_PersonNameKana)
        Me.pnlPerson.Controls.Add(Me.txtPersonName)
        Me.pnlPerson.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pnlPerson.Location = New System.Drawing.Point(12, 12)
        Me.pnlPerson.Name = "pnlPerson"
        Me.pnlPerson.Size = New System.Drawing.Size(730, 159)
        Me.pnlPerson.TabIndex = 0
        '
        'txtAddressCode
        '
        Me.txtAddressCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAddressCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAddressCode.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtAddressCode.Location = New System.Drawing.Point(111, 115)
        Me.txtAddressCode.MaxLength = 30
        Me.txtAddressCode.Name = "txtAddressCode"
        Me.txtAddressCode.Size = New System.Drawing.Size(110, 26)
        Me.txtAddressCode.TabIndex = 6
        Me.txtAddressCode.Text = "01234567"
        Me.txtAddressCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAddressCode.WordWrap = False
        '
        'lblH_AddressCode
        '
        Me.lblH_AddressCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AddressCode.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_AddressCode.ForeColor = System.Drawing.Color.White
        Me.lblH_AddressCode.Location = New System.Drawing.Point(15, 115)
        Me.lblH_AddressCode.Name = "lblH_AddressCode"
        Me.lblH_AddressCode.Size = New System.Drawing.Size(97, 26)
        Me.lblH_AddressCode.TabIndex = 280
        Me.lblH_AddressCode.Text = "住所コード"
        Me.lblH_AddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlNationality
        '
        Me.pnlNationality.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.pnlNationality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNationality.Controls.Add(Me.rdoNationality1)
        Me.pnlNationality.Controls.Add(Me.rdoNationality0)
        Me.pnlNationality.Location = New System.Drawing.Point(111, 14)
        Me.pnlNationality.Name = "pnlNationality"
        Me.pnlNationality.Size = New System.Drawing.Size(149, 26)
        Me.pnlNationality.TabIndex = 0
        '
        'rdoNationality1
        '
        Me.rdoNationality1.BackColor = System.Drawing.Color.Transparent
        Me.rdoNationality1.Location = New System.Drawing.Point(76, 0)
        Me.rdoNationality1.Name = "rdoNationality1"
        Me.rdoNationality1.Size = New System.Drawing.Size(65, 23)
        Me.rdoNationality1.TabIndex = 1
        Me.rdoNationality1.Tag = "1"
        Me.rdoNationality1.Text = "外国"
        Me.rdoNationality1.UseVisualStyleBackColor = False
        '
        'rdoNationality0
        '
        Me.rdoNationality0.BackColor = System.Drawing.Color.Transparent
        Me.rdoNationality0.Checked = True
        Me.rdoNationality0.Location = New System.Drawing.Point(5, 0)
        Me.rdoNationality0.Name = "rdoNationality0"
        Me.rdoNationality0.Size = New System.Drawing.Size(65, 23)
        Me.rdoNationality0.TabIndex = 0
        Me.rdoNationality0.TabStop = True
        Me.rdoNationality0.Tag = "0"
        Me.rdoNationality0.Text = "日本"
        Me.rdoNationality0.UseVisualStyleBackColor = False
        '
        'lblH_Nationality
        '
        Me.lblH_Nationality.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Nationality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Nationality.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Nationality.ForeColor = System.Drawing.Color.White
        Me.lblH_Nationality.Location = New System.Drawing.Point(15, 14)
        Me.lblH_Nationality.Name = "lblH_Nationality"
        Me.lblH_Nationality.Size = New System.Drawing.Size(97, 26)
        Me.lblH_Nationality.TabIndex = 276
        Me.lblH_Nationality.Text = "国籍区分"
        Me.lblH_Nationality.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonNo
        '
        Me.txtPersonNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPersonNo.Location = New System.Drawing.Point(370, 14)
        Me.txtPersonNo.MaxLength = 20
        Me.txtPersonNo.Name = "txtPersonNo"
        Me.txtPersonNo.Size = New System.Drawing.Size(120, 26)
        Me.txtPersonNo.TabIndex = 1
        Me.txtPersonNo.Text = "1234567890"
        Me.txtPersonNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPersonNo.WordWrap = False
        '
        'txtPersonBD
        '
        Me.txtPersonBD.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonBD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonBD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonBD.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPersonBD.Location = New System.Drawing.Point(534, 79)
        Me.txtPersonBD.MaxLength = 20
        Me.txtPersonBD.Name = "txtPersonBD"
        Me.txtPersonBD.Size = New System.Drawing.Size(180, 26)
        Me.txtPersonBD.TabIndex = 5
        Me.txtPersonBD.Text = "昭和20年12月31日"
        Me.txtPersonBD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPersonBD.WordWrap = False
        '
        'lblH_PersonName
        '
        Me.lblH_PersonName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_PersonName.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonName.Location = New System.Drawing.Point(15, 79)
        Me.lblH_PersonName.Name = "lblH_PersonName"
        Me.lblH_PersonName.Size = New System.Drawing.Size(97, 26)
        Me.lblH_PersonName.TabIndex = 275
        Me.lblH_PersonName.Text = "漢字氏名"
        Me.lblH_PersonName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPersonBD
        '
        Me.btnPersonBD.BackColor = System.Drawing.Color.White
        Me.btnPersonBD.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnPersonBD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPersonBD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPersonBD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPersonBD.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPersonBD.Image = My.Resources.Resources.カレンダー小
        Me.btnPersonBD.Location = New System.Drawing.Point(408, 76)
        Me.btnPersonBD.Name = "btnPersonBD"
        Me.btnPersonBD.Size = New System.Drawing.Size(120, 30)
        Me.btnPersonBD.TabIndex = 4
        Me.btnPersonBD.Tag = ""
        Me.btnPersonBD.Text = " 生年月日"
        Me.btnPersonBD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPersonBD.UseVisualStyleBackColor = False
        '
        'lblH_PersonNo
        '
        Me.lblH_PersonNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonNo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_PersonNo.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonNo.Location = New System.Drawing.Point(279, 14)
        Me.lblH_PersonNo.Name = "lblH_PersonNo"
        Me.lblH_PersonNo.Size = New System.Drawing.Size(93, 26)
        Me.lblH_PersonNo.TabIndex = 266
        Me.lblH_PersonNo.Text = "個人番号"
        Me.lblH_PersonNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonNameKana
        '
        Me.txtPersonNameKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonNameKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonNameKana.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonNameKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtPersonNameKana.Location = New System.Drawing.Point(111, 50)
        Me.txtPersonNameKana.MaxLength = 100
        Me.txtPersonNameKana.Name = "txtPersonNameKana"
        Me.txtPersonNameKana.Size = New System.Drawing.Size(280, 26)
        Me.txtPersonNameKana.TabIndex = 2
        Me.txtPersonNameKana.Text = "ﾔﾏﾀﾞ　ﾀﾛｳ"
        Me.txtPersonNameKana.WordWrap = False
        '
        'lblH_PersonNameKana
        '
        Me.lblH_PersonNameKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonNameKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonNameKana.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_PersonNameKana.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonNameKana.Location = New System.Drawing.Point(15, 50)
        Me.lblH_PersonNameKana.Name = "lblH_PersonNameKana"
        Me.lblH_PersonNameKana.Size = New System.Drawing.Size(97, 26)
        Me.lblH_PersonNameKana.TabIndex = 273
        Me.lblH_PersonNameKana.Text = "カナ氏名"
        Me.lblH_PersonNameKana.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonName
        '
        Me.txtPersonName.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPersonName.Location = New System.Drawing.Point(111, 79)
        Me.txtPersonName.MaxLength = 100
        Me.txtPersonName.Name = "txtPersonName"
        Me.txtPersonName.Size = New System.Drawing.Size(280, 26)
        Me.txtPersonName.TabIndex = 3
        Me.txtPersonName.Text = "山田　太郎"
        Me.txtPersonName.WordWrap = False
        '
        'lblH_ProvideNo
        '
        Me.lblH_ProvideNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProvideNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProvideNo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_ProvideNo.ForeColor = System.Drawing.Color.White
        Me.lblH_ProvideNo.Location = New System.Drawing.Point(15, 12)
        Me.lblH_ProvideNo.Name = "lblH_ProvideNo"
        Me.lblH_ProvideNo.Size = New System.Drawing.Size(97, 26)
        Me.lblH_ProvideNo.TabIndex = 274
        Me.lblH_ProvideNo.Text = "支給番号"
        Me.lblH_ProvideNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtProvideNo
        '
        Me.txtProvideNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtProvideNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProvideNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtProvideNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtProvideNo.Location = New System.Drawing.Point(111, 12)
        Me.txtProvideNo.MaxLength = 20
        Me.txtProvideNo.Name = "txtProvideNo"
        Me.txtProvideNo.Size = New System.Drawing.Size(149, 26)
        Me.txtProvideNo.TabIndex = 0
        Me.txtProvideNo.Text = "1234567890"
        Me.txtProvideNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtProvideNo.WordWrap = False
        '
        'lblH_SendDocNo
        '
        Me.lblH_SendDocNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_SendDocNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_SendDocNo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_SendDocNo.ForeColor = System.Drawing.Color.White
        Me.lblH_SendDocNo.Location = New System.Drawing.Point(279, 12)
        Me.lblH_SendDocNo.Name = "lblH_SendDocNo"
        Me.lblH_SendDocNo.Size = New System.Drawing.Size(149, 26)
        Me.lblH_SendDocNo.TabIndex = 278
        Me.lblH_SendDocNo.Text = "申請書送付番号"
        Me.lblH_SendDocNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSendDocNo
        '
        Me.txtSendDocNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtSendDocNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendDocNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtSendDocNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSendDocNo.Location = New System.Drawing.Point(427, 12)
        Me.txtSendDocNo.MaxLength = 20
        Me.txtSendDocNo.Name = "txtSendDocNo"
        Me.txtSendDocNo.Size = New System.Drawing.Size(149, 26)
        Me.txtSendDocNo.TabIndex = 1
        Me.txtSendDocNo.Text = "1234567890"
        Me.txtSendDocNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSendDocNo.WordWrap = False
        '
        'pnlFamily
        '
        Me.pnlFamily.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFamily.Controls.Add(Me.txtSendDocNo)
        Me.pnlFamily.Controls.Add(Me.txtProvideNo)
        Me.pnlFamily.Controls.Add(Me.lblH_SendDocNo)
        Me.pnlFamily.Controls.Add(Me.lblH_ProvideNo)
        Me.pnlFamily.Font = New System.Drawing.Font("MS UI Gothic", 14.25!)
        Me.pnlFamily.Location = New System.Drawing.Point(12, 177)
        Me.pnlFamily.Name = "pnlFamily"
        Me.pnlFamily.Size = New System.Drawing.Size(730, 55)
        Me.pnlFamily.TabIndex = 1
        '
        'txtFamilyCode
        '
        Me.txtFamilyCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtFamilyCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtFamilyCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFamilyCode.Location = New System.Drawing.Point(370, 115)
        Me.txtFamilyCode.MaxLength = 20
        Me.txtFamilyCode.Name = "txtFamilyCode"
        Me.txtFamilyCode.Size = New System.Drawing.Size(120, 26)
        Me.txtFamilyCode.TabIndex = 7
        Me.txtFamilyCode.Text = "1234567890"
        Me.txtFamilyCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFamilyCode.WordWrap = False
        '
        'lblH_FamilyCode
        '
        Me.lblH_FamilyCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FamilyCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FamilyCode.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_FamilyCode.ForeColor = System.Drawing.Color.White
        Me.lblH_FamilyCode.Location = New System.Drawing.Point(279, 115)
        Me.lblH_FamilyCode.Name = "lblH_FamilyCode"
        Me.lblH_FamilyCode.Size = New System.Drawing.Size(93, 26)
        Me.lblH_FamilyCode.TabIndex = 282
        Me.lblH_FamilyCode.Text = "世帯コード"
        Me.lblH_FamilyCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm詳細検索
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(754, 322)
        Me.Controls.Add(Me.pnlFamily)
        Me.Controls.Add(Me.pnlPerson)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimizeBox = False
        Me.Name = "frm詳細検索"
        Me.ShowInTaskbar = False
        Me.Text = "詳細検索"
        Me.pnlPerson.ResumeLayout(False)
        Me.pnlPerson.PerformLayout()
        Me.pnlNationality.ResumeLayout(False)
        Me.pnlFamily.ResumeLayout(False)
        Me.pnlFamily.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlPerson As System.Windows.Forms.Panel
    Friend WithEvents pnlNationality As System.Windows.Forms.Panel
    Friend WithEvents rdoNationality1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNationality0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblH_ProvideNo As EturanKanri.LabelNoClear
    Friend WithEvents lblH_Nationality As EturanKanri.LabelNoClear
    Friend WithEvents txtPersonNo As EturanKanri.TextBoxNumber
    Friend WithEvents txtProvideNo As EturanKanri.TextBoxNumber
    Friend WithEvents txtPersonBD As EturanKanri.TextBoxDate
    Friend WithEvents lblH_PersonName As EturanKanri.LabelNoClear
    Friend WithEvents btnPersonBD As EturanKanri.ButtonCalendar
    Friend WithEvents lblH_PersonNo As EturanKanri.LabelNoClear
    Friend WithEvents txtPersonNameKana As EturanKanri.TextBoxKana
    Friend WithEvents lblH_PersonNameKana As EturanKanri.LabelNoClear
    Friend WithEvents txtPersonName As System.Windows.Forms.TextBox
    Friend WithEvents lblH_SendDocNo As EturanKanri.LabelNoClear
    Friend WithEvents txtSendDocNo As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_AddressCode As EturanKanri.LabelNoClear
    Friend WithEvents txtAddressCode As System.Windows.Forms.TextBox
    Friend WithEvents pnlFamily As System.Windows.Forms.Panel
    Friend WithEvents txtFamilyCode As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_FamilyCode As EturanKanri.LabelNoClear

End Class
