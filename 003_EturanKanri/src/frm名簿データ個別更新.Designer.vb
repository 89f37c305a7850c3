Partial Class frm名簿データ個別更新
    Inherits EturanKanri.frm名簿データ個別更新ベース

    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlCondition = New System.Windows.Forms.Panel()
        Me.chkConditionUnderCare = New System.Windows.Forms.CheckBox()
        Me.chkConditionDV = New System.Windows.Forms.CheckBox()
        Me.pnlForeigner = New System.Windows.Forms.Panel()
        Me.txtResideEndDate = New EturanKanri.TextBoxDate()
        Me.btnC_ResideEndDate = New EturanKanri.ButtonCalendar()
        Me.txtResideStartDate = New EturanKanri.TextBoxDate()
        Me.btnC_ResideStartDate = New EturanKanri.ButtonCalendar()
        Me.txtPopularName = New System.Windows.Forms.TextBox()
        Me.lblH_PopularName = New System.Windows.Forms.Label()
        Me.lblH_ResideLicense = New System.Windows.Forms.Label()
        Me.cmbResideLicense = New System.Windows.Forms.ComboBox()
        Me.lblResideLicense = New System.Windows.Forms.Label()
        Me.pnlMoveAddress = New System.Windows.Forms.Panel()
        Me.cmbMoveAddressCode = New System.Windows.Forms.ComboBox()
        Me.lblH_MoveAddressCode = New System.Windows.Forms.Label()
        Me.txtMoveZip1 = New EturanKanri.TextBoxNumber()
        Me.lblH_MoveAddress = New System.Windows.Forms.Label()
        Me.txtMoveTownCode = New EturanKanri.TextBoxNumber()
        Me.txtMoveAddress0 = New System.Windows.Forms.TextBox()
        Me.lblH_MoveTownCode = New System.Windows.Forms.Label()
        Me.txtMoveAddress1 = New System.Windows.Forms.TextBox()
        Me.txtMoveZip0 = New EturanKanri.TextBoxNumber()
        Me.lblH_MoveZip = New System.Windows.Forms.Label()
        Me.lblMoveAddressCode = New System.Windows.Forms.Label()
        Me.pnlModify = New System.Windows.Forms.Panel()
        Me.cmbModifyReason = New System.Windows.Forms.ComboBox()
        Me.lblH_ModifyReason = New System.Windows.Forms.Label()
        Me.txtModifyDate = New EturanKanri.TextBoxDate()
        Me.btnC_ModifyDate = New EturanKanri.ButtonCalendar()
        Me.lblModifyReason = New System.Windows.Forms.Label()
        Me.pnlNowAddress = New System.Windows.Forms.Panel()
        Me.txtNowTelNumber = New System.Windows.Forms.TextBox()
        Me.lblH_NowTelNumber = New System.Windows.Forms.Label()
        Me.cmbNowAddressCode = New System.Windows.Forms.ComboBox()
        Me.lblH_NowTownCode = New System.Windows.Forms.Label()
        Me.lblH_NowAddress = New System.Windows.Forms.Label()
        Me.txtNowAddress0 = New System.Windows.Forms.TextBox()
        Me.txtNowAddress1 = New System.Windows.Forms.TextBox()
        Me.lblH_NowZip = New System.Windows.Forms.Label()
        Me.txtNowZip0 = New EturanKanri.TextBoxNumber()
        Me.txtNowTownCode = New EturanKanri.TextBoxNumber()
        Me.lblH_NowAddressCode = New System.Windows.Forms.Label()
        Me.txtNowZip1 = New EturanKanri.TextBoxNumber()
        Me.lblNowAddressCode = New System.Windows.Forms.Label()
        Me.pnlPersonKey = New System.Windows.Forms.Panel()
        Me.txtRelation = New EturanKanri.TextBoxNumber()
        Me.pnlNationality = New System.Windows.Forms.Panel()
        Me.rdoNationality0 = New System.Windows.Forms.RadioButton()
        Me.rdoNationality1 = New System.Windows.Forms.RadioButton()
        Me.lblBaseDate = New System.Windows.Forms.Label()
        Me.lblPersonAge = New System.Windows.Forms.Label()
        Me.cmbPersonSex = New System.Windows.Forms.ComboBox()
        Me.txtBarcode = New EturanKanri.TextBoxNumber()
        Me.lblH_Barcode = New System.Windows.Forms.Label()
        Me.lblH_Relation = New System.Windows.Forms.Label()
        Me.lblH_FamilyCode = New System.Windows.Forms.Label()
        Me.lblH_Nationality = New System.Windows.Forms.Label()
        Me.txtPersonNo = New EturanKanri.TextBoxNumber()
        Me.txtFamilyCode = New EturanKanri.TextBoxNumber()
        Me.txtPersonBD = New EturanKanri.TextBoxDate()
        Me.lblH_PersonNo = New System.Windows.Forms.Label()
        Me.lblH_PersonNameKana = New System.Windows.Forms.Label()
        Me.lblH_PersonAge = New System.Windows.Forms.Label()
        Me.txtPersonName = New System.Windows.Forms.TextBox()
        Me.txtPersonNameKana = New EturanKanri.TextBoxKana()
        Me.btnC_PersonBD = New EturanKanri.ButtonCalendar()
        Me.lblH_PersonSex = New System.Windows.Forms.Label()
        Me.lblH_PersonName = New System.Windows.Forms.Label()
        Me.lblPersonSex = New System.Windows.Forms.Label()
        Me.lblRelationName = New System.Windows.Forms.Label()
        Me.pnlProvisionChild = New System.Windows.Forms.Panel()
        Me.lblChildDeclineDate = New System.Windows.Forms.Label()
        Me.lblH_ChildDeclineDate = New System.Windows.Forms.Label()
        Me.lblChildDecline = New System.Windows.Forms.Label()
        Me.lblH_ProvisionChild = New System.Windows.Forms.Label()
        Me.lblH_ChildKind = New System.Windows.Forms.Label()
        Me.cmbChildKind = New System.Windows.Forms.ComboBox()
        Me.lblH_ChildDecline = New System.Windows.Forms.Label()
        Me.lblChildKind = New System.Windows.Forms.Label()
        Me.pnlProvisionFixed = New System.Windows.Forms.Panel()
        Me.lblFixedDecline = New System.Windows.Forms.Label()
        Me.lblFixedDeclineDate = New System.Windows.Forms.Label()
        Me.lblH_FixedDeclineDate = New System.Windows.Forms.Label()
        Me.lblH_FixedListKind = New System.Windows.Forms.Label()
        Me.cmbFixedListKind = New System.Windows.Forms.ComboBox()
        Me.lblH_ProvisionFixed = New System.Windows.Forms.Label()
        Me.lblH_FixedKind = New System.Windows.Forms.Label()
        Me.cmbFixedKind = New System.Windows.Forms.ComboBox()
        Me.lblH_FixedDecline = New System.Windows.Forms.Label()
        Me.lblFixedKind = New System.Windows.Forms.Label()
        Me.lblFixedListKind = New System.Windows.Forms.Label()
        Me.pnlRegistrant = New System.Windows.Forms.Panel()
        Me.lblH_Delete = New System.Windows.Forms.Label()
        Me.cmbDelete = New System.Windows.Forms.ComboBox()
        Me.txtDeleteInformDate = New EturanKanri.TextBoxDate()
        Me.btnC_DeleteInformDate = New EturanKanri.ButtonCalendar()
        Me.txtDeleteDate = New EturanKanri.TextBoxDate()
        Me.btnC_DeleteDate = New EturanKanri.ButtonCalendar()
        Me.lblH_StayStart = New System.Windows.Forms.Label()
        Me.cmbStayStart = New System.Windows.Forms.ComboBox()
        Me.txtStayStartInformDate = New EturanKanri.TextBoxDate()
        Me.btnC_StayStartInformDate = New EturanKanri.ButtonCalendar()
        Me.txtStayStartDate = New EturanKanri.TextBoxDate()
        Me.btnC_StayStartDate = New EturanKanri.ButtonCalendar()
        Me.txtRegistrantInformDate = New EturanKanri.TextBoxDate()
        Me.btnC_RegistrantInformDate = New EturanKanri.ButtonCalendar()
        Me.txtRegistrantDate = New EturanKanri.TextBoxDate()
        Me.btnC_RegistrantDate = New EturanKanri.ButtonCalendar()
        Me.lblStayStart = New System.Windows.Forms.Label()
        Me.lblDelete = New System.Windows.Forms.Label()
        Me.pnlSendAddress = New System.Windows.Forms.Panel()
        Me.cmbSendAddressCode = New System.Windows.Forms.ComboBox()
        Me.lblH_SendAddressCode = New System.Windows.Forms.Label()
        Me.txtSendZip1 = New EturanKanri.TextBoxNumber()
        Me.lblH_SendAddress = New System.Windows.Forms.Label()
        Me.txtSendTownCode = New EturanKanri.TextBoxNumber()
        Me.txtSendAddress0 = New System.Windows.Forms.TextBox()
        Me.lblH_SendTownCode = New System.Windows.Forms.Label()
        Me.txtSendAddress1 = New System.Windows.Forms.TextBox()
        Me.txtSendZip0 = New EturanKanri.TextBoxNumber()
        Me.lblH_SendZip = New System.Windows.Forms.Label()
        Me.lblSendAddressCode = New System.Windows.Forms.Label()
        Me.btnActionCancel = New System.Windows.Forms.Button()
        Me.btnActionDelete = New System.Windows.Forms.Button()
        Me.btnActionUpdate = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnSearchAgain = New System.Windows.Forms.Button()
        Me.lblActionMode = New System.Windows.Forms.Label()
        Me.pnlAddItem = New System.Windows.Forms.Panel()
        Me.cltAddItem = New System.Windows.Forms.CheckedListBox()
        Me.lblH_AddItem = New System.Windows.Forms.Label()
        Me.pnlCondition.SuspendLayout()
        Me.pnlForeigner.SuspendLayout()
        Me.pnlMoveAddress.SuspendLayout()
        Me.pnlModify.SuspendLayout()
        Me.pnlNowAddress.SuspendLayout()
        Me.pnlPersonKey.SuspendLayout()
        Me.pnlNationality.SuspendLayout()
        Me.pnlProvisionChild.SuspendLayout()
        Me.pnlProvisionFixed.SuspendLayout()
        Me.pnlRegistrant.SuspendLayout()
        Me.pnlSendAddress.SuspendLayout()
        Me.pnlAddItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCondition
        '
        Me.pnlCondition.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCondition.Controls.Add(Me.chkConditionUnderCare)
        Me.pnlCondition.Controls.Add(Me.chkConditionDV)
        Me.pnlCondition.Location = New System.Drawing.Point(670, 136)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(168, 60)
        Me.pnlCondition.TabIndex = 6
        '
        'chkConditionUnderCare
        '
        Me.chkConditionUnderCare.BackColor = System.Drawing.Color.Transparent
        Me.chkConditionUnderCare.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConditionUnderCare.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.chkConditionUnderCare.Location = New System.Drawing.Point(6, 31)
        Me.chkConditionUnderCare.Name = "chkConditionUnderCare"
        Me.chkConditionUnderCare.Size = New System.Drawing.Size(145, 24)
        Me.chkConditionUnderCare.TabIndex = 1
        Me.chkConditionUnderCare.Text = TEXT_PERSON_ATTRIBUTE_ADULTWARD
        Me.chkConditionUnderCare.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConditionUnderCare.UseVisualStyleBackColor = False
        '
        'chkConditionDV
        '
        Me.chkConditionDV.BackColor = System.Drawing.Color.Transparent
        Me.chkConditionDV.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConditionDV.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.chkConditionDV.Location = New System.Drawing.Point(6, 4)
        Me.chkConditionDV.Name = "chkConditionDV"
        Me.chkConditionDV.Size = New System.Drawing.Size(145, 24)
        Me.chkConditionDV.TabIndex = 0
        Me.chkConditionDV.Text = TEXT_PERSON_ATTRIBUTE_DV
        Me.chkConditionDV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkConditionDV.UseVisualStyleBackColor = False
        '
        'pnlForeigner
        '
        Me.pnlForeigner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlForeigner.Controls.Add(Me.txtResideEndDate)
        Me.pnlForeigner.Controls.Add(Me.btnC_ResideEndDate)
        Me.pnlForeigner.Controls.Add(Me.txtResideStartDate)
        Me.pnlForeigner.Controls.Add(Me.btnC_ResideStartDate)
        Me.pnlForeigner.Controls.Add(Me.txtPopularName)
        Me.pnlForeigner.Controls.Add(Me.lblH_PopularName)
        Me.pnlForeigner.Controls.Add(Me.lblH_ResideLicense)
        Me.pnlForeigner.Controls.Add(Me.cmbResideLicense)
        Me.pnlForeigner.Controls.Add(Me.lblResideLicense)
        Me.pnlForeigner.Location = New System.Drawing.Point(10, 286)
        Me.pnlForeigner.Name = "pnlForeigner"
        Me.pnlForeigner.Size = New System.Drawing.Size(828, 70)
        Me.pnlForeigner.TabIndex = 8
        '
        'txtResideEndDate
        '
        Me.txtResideEndDate.BackColor = System.Drawing.Color.White
        Me.txtResideEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtResideEndDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtResideEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtResideEndDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtResideEndDate.Location = New System.Drawing.Point(523, 37)
        Me.txtResideEndDate.MaxLength = 20
        Me.txtResideEndDate.Name = "txtResideEndDate"
        Me.txtResideEndDate.Size = New System.Drawing.Size(137, 23)
        Me.txtResideEndDate.TabIndex = 6
        Me.txtResideEndDate.Text = "S37.08.20"
        Me.txtResideEndDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtResideEndDate.WordWrap = False
        '
        'btnC_ResideEndDate
        '
        Me.btnC_ResideEndDate.BackColor = System.Drawing.Color.White
        Me.btnC_ResideEndDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_ResideEndDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_ResideEndDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_ResideEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_ResideEndDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_ResideEndDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_ResideEndDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_ResideEndDate.Location = New System.Drawing.Point(404, 34)
        Me.btnC_ResideEndDate.Name = "btnC_ResideEndDate"
        Me.btnC_ResideEndDate.Size = New System.Drawing.Size(113, 28)
        Me.btnC_ResideEndDate.TabIndex = 5
        Me.btnC_ResideEndDate.Tag = ""
        Me.btnC_ResideEndDate.Text = " 在留終期"
        Me.btnC_ResideEndDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_ResideEndDate.UseVisualStyleBackColor = False
        '
        'txtResideStartDate
        '
        Me.txtResideStartDate.BackColor = System.Drawing.Color.White
        Me.txtResideStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtResideStartDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtResideStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtResideStartDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtResideStartDate.Location = New System.Drawing.Point(242, 37)
        Me.txtResideStartDate.MaxLength = 20
        Me.txtResideStartDate.Name = "txtResideStartDate"
        Me.txtResideStartDate.Size = New System.Drawing.Size(137, 23)
        Me.txtResideStartDate.TabIndex = 4
        Me.txtResideStartDate.Text = "S37.08.20"
        Me.txtResideStartDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtResideStartDate.WordWrap = False
        '
        'btnC_ResideStartDate
        '
        Me.btnC_ResideStartDate.BackColor = System.Drawing.Color.White
        Me.btnC_ResideStartDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_ResideStartDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_ResideStartDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_ResideStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_ResideStartDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_ResideStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_ResideStartDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_ResideStartDate.Location = New System.Drawing.Point(117, 34)
        Me.btnC_ResideStartDate.Name = "btnC_ResideStartDate"
        Me.btnC_ResideStartDate.Size = New System.Drawing.Size(113, 28)
        Me.btnC_ResideStartDate.TabIndex = 3
        Me.btnC_ResideStartDate.Tag = ""
        Me.btnC_ResideStartDate.Text = " 在留始期"
        Me.btnC_ResideStartDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_ResideStartDate.UseVisualStyleBackColor = False
        '
        'txtPopularName
        '
        Me.txtPopularName.BackColor = System.Drawing.Color.White
        Me.txtPopularName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPopularName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPopularName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPopularName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPopularName.Location = New System.Drawing.Point(118, 5)
        Me.txtPopularName.MaxLength = 100
        Me.txtPopularName.Name = "txtPopularName"
        Me.txtPopularName.Size = New System.Drawing.Size(245, 23)
        Me.txtPopularName.TabIndex = 0
        Me.txtPopularName.Text = "山田　太郎"
        Me.txtPopularName.WordWrap = False
        '
        'lblH_PopularName
        '
        Me.lblH_PopularName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PopularName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PopularName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PopularName.ForeColor = System.Drawing.Color.White
        Me.lblH_PopularName.Location = New System.Drawing.Point(18, 5)
        Me.lblH_PopularName.Name = "lblH_PopularName"
        Me.lblH_PopularName.Size = New System.Drawing.Size(100, 23)
        Me.lblH_PopularName.TabIndex = 157
        Me.lblH_PopularName.Text = "通称名漢字"
        Me.lblH_PopularName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_ResideLicense
        '
        Me.lblH_ResideLicense.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ResideLicense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ResideLicense.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ResideLicense.ForeColor = System.Drawing.Color.White
        Me.lblH_ResideLicense.Location = New System.Drawing.Point(378, 5)
        Me.lblH_ResideLicense.Name = "lblH_ResideLicense"
        Me.lblH_ResideLicense.Size = New System.Drawing.Size(88, 26)
        Me.lblH_ResideLicense.TabIndex = 155
        Me.lblH_ResideLicense.Text = "在留資格"
        Me.lblH_ResideLicense.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbResideLicense
        '
        Me.cmbResideLicense.BackColor = System.Drawing.Color.White
        Me.cmbResideLicense.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResideLicense.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbResideLicense.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbResideLicense.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbResideLicense.FormattingEnabled = True
        Me.cmbResideLicense.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbResideLicense.Location = New System.Drawing.Point(466, 6)
        Me.cmbResideLicense.Name = "cmbResideLicense"
        Me.cmbResideLicense.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbResideLicense.Size = New System.Drawing.Size(158, 24)
        Me.cmbResideLicense.TabIndex = 1
        '
        'lblResideLicense
        '
        Me.lblResideLicense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblResideLicense.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResideLicense.Location = New System.Drawing.Point(465, 5)
        Me.lblResideLicense.Name = "lblResideLicense"
        Me.lblResideLicense.Size = New System.Drawing.Size(160, 26)
        Me.lblResideLicense.TabIndex = 235
        Me.lblResideLicense.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlMoveAddress
        '
        Me.pnlMoveAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMoveAddress.Controls.Add(Me.cmbMoveAddressCode)
        Me.pnlMoveAddress.Controls.Add(Me.lblH_MoveAddressCode)
        Me.pnlMoveAddress.Controls.Add(Me.txtMoveZip1)
        Me.pnlMoveAddress.Controls.Add(Me.lblH_MoveAddress)
        Me.pnlMoveAddress.Controls.Add(Me.txtMoveTownCode)
        Me.pnlMoveAddress.Controls.Add(Me.txtMoveAddress0)
        Me.pnlMoveAddress.Controls.Add(Me.lblH_MoveTownCode)
        Me.pnlMoveAddress.Controls.Add(Me.txtMoveAddress1)
        Me.pnlMoveAddress.Controls.Add(Me.txtMoveZip0)
        Me.pnlMoveAddress.Controls.Add(Me.lblH_MoveZip)
        Me.pnlMoveAddress.Controls.Add(Me.lblMoveAddressCode)
        Me.pnlMoveAddress.Location = New System.Drawing.Point(10, 465)
        Me.pnlMoveAddress.Name = "pnlMoveAddress"
        Me.pnlMoveAddress.Size = New System.Drawing.Size(828, 90)
        Me.pnlMoveAddress.TabIndex = 11
        '
        'cmbMoveAddressCode
        '
        Me.cmbMoveAddressCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMoveAddressCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbMoveAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbMoveAddressCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbMoveAddressCode.FormattingEnabled = True
        Me.cmbMoveAddressCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbMoveAddressCode.Location = New System.Drawing.Point(483, 4)
        Me.cmbMoveAddressCode.Name = "cmbMoveAddressCode"
        Me.cmbMoveAddressCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMoveAddressCode.Size = New System.Drawing.Size(328, 24)
        Me.cmbMoveAddressCode.TabIndex = 3
        '
        'lblH_MoveAddressCode
        '
        Me.lblH_MoveAddressCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_MoveAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_MoveAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_MoveAddressCode.ForeColor = System.Drawing.Color.White
        Me.lblH_MoveAddressCode.Location = New System.Drawing.Point(383, 3)
        Me.lblH_MoveAddressCode.Name = "lblH_MoveAddressCode"
        Me.lblH_MoveAddressCode.Size = New System.Drawing.Size(100, 26)
        Me.lblH_MoveAddressCode.TabIndex = 234
        Me.lblH_MoveAddressCode.Text = "住所コード"
        Me.lblH_MoveAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMoveZip1
        '
        Me.txtMoveZip1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMoveZip1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoveZip1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtMoveZip1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMoveZip1.Location = New System.Drawing.Point(189, 5)
        Me.txtMoveZip1.MaxLength = 4
        Me.txtMoveZip1.Name = "txtMoveZip1"
        Me.txtMoveZip1.Size = New System.Drawing.Size(38, 23)
        Me.txtMoveZip1.TabIndex = 1
        Me.txtMoveZip1.Text = "1234"
        Me.txtMoveZip1.WordWrap = False
        '
        'lblH_MoveAddress
        '
        Me.lblH_MoveAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_MoveAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_MoveAddress.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_MoveAddress.ForeColor = System.Drawing.Color.White
        Me.lblH_MoveAddress.Location = New System.Drawing.Point(3, 3)
        Me.lblH_MoveAddress.Name = "lblH_MoveAddress"
        Me.lblH_MoveAddress.Size = New System.Drawing.Size(114, 26)
        Me.lblH_MoveAddress.TabIndex = 111
        Me.lblH_MoveAddress.Text = "異動先住所"
        Me.lblH_MoveAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMoveTownCode
        '
        Me.txtMoveTownCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMoveTownCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoveTownCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtMoveTownCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMoveTownCode.Location = New System.Drawing.Point(331, 5)
        Me.txtMoveTownCode.MaxLength = 5
        Me.txtMoveTownCode.Name = "txtMoveTownCode"
        Me.txtMoveTownCode.Size = New System.Drawing.Size(46, 23)
        Me.txtMoveTownCode.TabIndex = 2
        Me.txtMoveTownCode.Text = "12345"
        Me.txtMoveTownCode.WordWrap = False
        '
        'txtMoveAddress0
        '
        Me.txtMoveAddress0.BackColor = System.Drawing.Color.White
        Me.txtMoveAddress0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMoveAddress0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoveAddress0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtMoveAddress0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMoveAddress0.Location = New System.Drawing.Point(117, 32)
        Me.txtMoveAddress0.MaxLength = 100
        Me.txtMoveAddress0.Name = "txtMoveAddress0"
        Me.txtMoveAddress0.Size = New System.Drawing.Size(574, 23)
        Me.txtMoveAddress0.TabIndex = 4
        Me.txtMoveAddress0.WordWrap = False
        '
        'lblH_MoveTownCode
        '
        Me.lblH_MoveTownCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_MoveTownCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_MoveTownCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_MoveTownCode.ForeColor = System.Drawing.Color.White
        Me.lblH_MoveTownCode.Location = New System.Drawing.Point(242, 5)
        Me.lblH_MoveTownCode.Name = "lblH_MoveTownCode"
        Me.lblH_MoveTownCode.Size = New System.Drawing.Size(90, 23)
        Me.lblH_MoveTownCode.TabIndex = 229
        Me.lblH_MoveTownCode.Text = "自治体CD"
        Me.lblH_MoveTownCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtMoveAddress1
        '
        Me.txtMoveAddress1.BackColor = System.Drawing.Color.White
        Me.txtMoveAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMoveAddress1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoveAddress1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtMoveAddress1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtMoveAddress1.Location = New System.Drawing.Point(117, 59)
        Me.txtMoveAddress1.MaxLength = 100
        Me.txtMoveAddress1.Name = "txtMoveAddress1"
        Me.txtMoveAddress1.Size = New System.Drawing.Size(574, 23)
        Me.txtMoveAddress1.TabIndex = 5
        Me.txtMoveAddress1.WordWrap = False
        '
        'txtMoveZip0
        '
        Me.txtMoveZip0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMoveZip0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMoveZip0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtMoveZip0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMoveZip0.Location = New System.Drawing.Point(151, 5)
        Me.txtMoveZip0.MaxLength = 3
        Me.txtMoveZip0.Name = "txtMoveZip0"
        Me.txtMoveZip0.Size = New System.Drawing.Size(32, 23)
        Me.txtMoveZip0.TabIndex = 0
        Me.txtMoveZip0.Text = "123"
        Me.txtMoveZip0.WordWrap = False
        '
        'lblH_MoveZip
        '
        Me.lblH_MoveZip.AutoSize = True
        Me.lblH_MoveZip.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_MoveZip.Location = New System.Drawing.Point(121, 8)
        Me.lblH_MoveZip.Name = "lblH_MoveZip"
        Me.lblH_MoveZip.Size = New System.Drawing.Size(24, 16)
        Me.lblH_MoveZip.TabIndex = 227
        Me.lblH_MoveZip.Text = "〒"
        '
        'lblMoveAddressCode
        '
        Me.lblMoveAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoveAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveAddressCode.Location = New System.Drawing.Point(482, 3)
        Me.lblMoveAddressCode.Name = "lblMoveAddressCode"
        Me.lblMoveAddressCode.Size = New System.Drawing.Size(330, 26)
        Me.lblMoveAddressCode.TabIndex = 235
        Me.lblMoveAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlModify
        '
        Me.pnlModify.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlModify.Controls.Add(Me.cmbModifyReason)
        Me.pnlModify.Controls.Add(Me.lblH_ModifyReason)
        Me.pnlModify.Controls.Add(Me.txtModifyDate)
        Me.pnlModify.Controls.Add(Me.btnC_ModifyDate)
        Me.pnlModify.Controls.Add(Me.lblModifyReason)
        Me.pnlModify.Location = New System.Drawing.Point(837, 465)
        Me.pnlModify.Name = "pnlModify"
        Me.pnlModify.Size = New System.Drawing.Size(295, 179)
        Me.pnlModify.TabIndex = 14
        '
        'cmbModifyReason
        '
        Me.cmbModifyReason.BackColor = System.Drawing.Color.White
        Me.cmbModifyReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModifyReason.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbModifyReason.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbModifyReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbModifyReason.FormattingEnabled = True
        Me.cmbModifyReason.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbModifyReason.Location = New System.Drawing.Point(7, 50)
        Me.cmbModifyReason.Name = "cmbModifyReason"
        Me.cmbModifyReason.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbModifyReason.Size = New System.Drawing.Size(282, 24)
        Me.cmbModifyReason.TabIndex = 0
        '
        'lblH_ModifyReason
        '
        Me.lblH_ModifyReason.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ModifyReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ModifyReason.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ModifyReason.ForeColor = System.Drawing.Color.White
        Me.lblH_ModifyReason.Location = New System.Drawing.Point(7, 18)
        Me.lblH_ModifyReason.Name = "lblH_ModifyReason"
        Me.lblH_ModifyReason.Size = New System.Drawing.Size(120, 26)
        Me.lblH_ModifyReason.TabIndex = 183
        Me.lblH_ModifyReason.Text = "修正理由"
        Me.lblH_ModifyReason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtModifyDate
        '
        Me.txtModifyDate.BackColor = System.Drawing.Color.White
        Me.txtModifyDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtModifyDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.txtModifyDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtModifyDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtModifyDate.Location = New System.Drawing.Point(6, 134)
        Me.txtModifyDate.MaxLength = 20
        Me.txtModifyDate.Name = "txtModifyDate"
        Me.txtModifyDate.Size = New System.Drawing.Size(284, 23)
        Me.txtModifyDate.TabIndex = 2
        Me.txtModifyDate.Text = "S37.08.20"
        Me.txtModifyDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtModifyDate.WordWrap = False
        '
        'btnC_ModifyDate
        '
        Me.btnC_ModifyDate.BackColor = System.Drawing.Color.White
        Me.btnC_ModifyDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_ModifyDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_ModifyDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_ModifyDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_ModifyDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_ModifyDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_ModifyDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_ModifyDate.Location = New System.Drawing.Point(6, 100)
        Me.btnC_ModifyDate.Name = "btnC_ModifyDate"
        Me.btnC_ModifyDate.Size = New System.Drawing.Size(126, 28)
        Me.btnC_ModifyDate.TabIndex = 1
        Me.btnC_ModifyDate.Tag = ""
        Me.btnC_ModifyDate.Text = " 修正日"
        Me.btnC_ModifyDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_ModifyDate.UseVisualStyleBackColor = False
        '
        'lblModifyReason
        '
        Me.lblModifyReason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModifyReason.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblModifyReason.Location = New System.Drawing.Point(6, 49)
        Me.lblModifyReason.Name = "lblModifyReason"
        Me.lblModifyReason.Size = New System.Drawing.Size(284, 26)
        Me.lblModifyReason.TabIndex = 235
        Me.lblModifyReason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlNowAddress
        '
        Me.pnlNowAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNowAddress.Controls.Add(Me.txtNowTelNumber)
        Me.pnlNowAddress.Controls.Add(Me.lblH_NowTelNumber)
        Me.pnlNowAddress.Controls.Add(Me.cmbNowAddressCode)
        Me.pnlNowAddress.Controls.Add(Me.lblH_NowTownCode)
        Me.pnlNowAddress.Controls.Add(Me.lblH_NowAddress)
        Me.pnlNowAddress.Controls.Add(Me.txtNowAddress0)
        Me.pnlNowAddress.Controls.Add(Me.txtNowAddress1)
        Me.pnlNowAddress.Controls.Add(Me.lblH_NowZip)
        Me.pnlNowAddress.Controls.Add(Me.txtNowZip0)
        Me.pnlNowAddress.Controls.Add(Me.txtNowTownCode)
        Me.pnlNowAddress.Controls.Add(Me.lblH_NowAddressCode)
        Me.pnlNowAddress.Controls.Add(Me.txtNowZip1)
        Me.pnlNowAddress.Controls.Add(Me.lblNowAddressCode)
        Me.pnlNowAddress.Location = New System.Drawing.Point(10, 195)
        Me.pnlNowAddress.Name = "pnlNowAddress"
        Me.pnlNowAddress.Size = New System.Drawing.Size(828, 92)
        Me.pnlNowAddress.TabIndex = 7
        '
        'txtNowTelNumber
        '
        Me.txtNowTelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNowTelNumber.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNowTelNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtNowTelNumber.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNowTelNumber.Location = New System.Drawing.Point(704, 59)
        Me.txtNowTelNumber.MaxLength = 12
        Me.txtNowTelNumber.Name = "txtNowTelNumber"
        Me.txtNowTelNumber.Size = New System.Drawing.Size(103, 23)
        Me.txtNowTelNumber.TabIndex = 6
        Me.txtNowTelNumber.Text = "12-1234-1234"
        Me.txtNowTelNumber.WordWrap = False
        '
        'lblH_NowTelNumber
        '
        Me.lblH_NowTelNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_NowTelNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_NowTelNumber.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_NowTelNumber.ForeColor = System.Drawing.Color.White
        Me.lblH_NowTelNumber.Location = New System.Drawing.Point(704, 33)
        Me.lblH_NowTelNumber.Name = "lblH_NowTelNumber"
        Me.lblH_NowTelNumber.Size = New System.Drawing.Size(103, 23)
        Me.lblH_NowTelNumber.TabIndex = 233
        Me.lblH_NowTelNumber.Text = "電話番号"
        Me.lblH_NowTelNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbNowAddressCode
        '
        Me.cmbNowAddressCode.BackColor = System.Drawing.Color.White
        Me.cmbNowAddressCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNowAddressCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbNowAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbNowAddressCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbNowAddressCode.FormattingEnabled = True
        Me.cmbNowAddressCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbNowAddressCode.Location = New System.Drawing.Point(483, 4)
        Me.cmbNowAddressCode.Name = "cmbNowAddressCode"
        Me.cmbNowAddressCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbNowAddressCode.Size = New System.Drawing.Size(328, 24)
        Me.cmbNowAddressCode.TabIndex = 3
        '
        'lblH_NowTownCode
        '
        Me.lblH_NowTownCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_NowTownCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_NowTownCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_NowTownCode.ForeColor = System.Drawing.Color.White
        Me.lblH_NowTownCode.Location = New System.Drawing.Point(242, 5)
        Me.lblH_NowTownCode.Name = "lblH_NowTownCode"
        Me.lblH_NowTownCode.Size = New System.Drawing.Size(90, 23)
        Me.lblH_NowTownCode.TabIndex = 229
        Me.lblH_NowTownCode.Text = "自治体CD"
        Me.lblH_NowTownCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_NowAddress
        '
        Me.lblH_NowAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_NowAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_NowAddress.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_NowAddress.ForeColor = System.Drawing.Color.White
        Me.lblH_NowAddress.Location = New System.Drawing.Point(3, 3)
        Me.lblH_NowAddress.Name = "lblH_NowAddress"
        Me.lblH_NowAddress.Size = New System.Drawing.Size(114, 26)
        Me.lblH_NowAddress.TabIndex = 223
        Me.lblH_NowAddress.Text = "住所"
        Me.lblH_NowAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNowAddress0
        '
        Me.txtNowAddress0.BackColor = System.Drawing.Color.White
        Me.txtNowAddress0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNowAddress0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNowAddress0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtNowAddress0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNowAddress0.Location = New System.Drawing.Point(117, 32)
        Me.txtNowAddress0.MaxLength = 100
        Me.txtNowAddress0.Name = "txtNowAddress0"
        Me.txtNowAddress0.Size = New System.Drawing.Size(574, 23)
        Me.txtNowAddress0.TabIndex = 4
        Me.txtNowAddress0.WordWrap = False
        '
        'txtNowAddress1
        '
        Me.txtNowAddress1.BackColor = System.Drawing.Color.White
        Me.txtNowAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNowAddress1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNowAddress1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtNowAddress1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtNowAddress1.Location = New System.Drawing.Point(117, 59)
        Me.txtNowAddress1.MaxLength = 100
        Me.txtNowAddress1.Name = "txtNowAddress1"
        Me.txtNowAddress1.Size = New System.Drawing.Size(574, 23)
        Me.txtNowAddress1.TabIndex = 5
        Me.txtNowAddress1.WordWrap = False
        '
        'lblH_NowZip
        '
        Me.lblH_NowZip.AutoSize = True
        Me.lblH_NowZip.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_NowZip.Location = New System.Drawing.Point(121, 8)
        Me.lblH_NowZip.Name = "lblH_NowZip"
        Me.lblH_NowZip.Size = New System.Drawing.Size(24, 16)
        Me.lblH_NowZip.TabIndex = 227
        Me.lblH_NowZip.Text = "〒"
        '
        'txtNowZip0
        '
        Me.txtNowZip0.BackColor = System.Drawing.Color.White
        Me.txtNowZip0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNowZip0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNowZip0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtNowZip0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNowZip0.Location = New System.Drawing.Point(151, 5)
        Me.txtNowZip0.MaxLength = 3
        Me.txtNowZip0.Name = "txtNowZip0"
        Me.txtNowZip0.Size = New System.Drawing.Size(32, 23)
        Me.txtNowZip0.TabIndex = 0
        Me.txtNowZip0.Text = "123"
        Me.txtNowZip0.WordWrap = False
        '
        'txtNowTownCode
        '
        Me.txtNowTownCode.BackColor = System.Drawing.Color.White
        Me.txtNowTownCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNowTownCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNowTownCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtNowTownCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNowTownCode.Location = New System.Drawing.Point(331, 5)
        Me.txtNowTownCode.MaxLength = 5
        Me.txtNowTownCode.Name = "txtNowTownCode"
        Me.txtNowTownCode.Size = New System.Drawing.Size(46, 23)
        Me.txtNowTownCode.TabIndex = 2
        Me.txtNowTownCode.Text = "12345"
        Me.txtNowTownCode.WordWrap = False
        '
        'lblH_NowAddressCode
        '
        Me.lblH_NowAddressCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_NowAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_NowAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_NowAddressCode.ForeColor = System.Drawing.Color.White
        Me.lblH_NowAddressCode.Location = New System.Drawing.Point(383, 3)
        Me.lblH_NowAddressCode.Name = "lblH_NowAddressCode"
        Me.lblH_NowAddressCode.Size = New System.Drawing.Size(100, 26)
        Me.lblH_NowAddressCode.TabIndex = 232
        Me.lblH_NowAddressCode.Text = "住所コード"
        Me.lblH_NowAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtNowZip1
        '
        Me.txtNowZip1.BackColor = System.Drawing.Color.White
        Me.txtNowZip1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNowZip1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNowZip1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtNowZip1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNowZip1.Location = New System.Drawing.Point(189, 5)
        Me.txtNowZip1.MaxLength = 4
        Me.txtNowZip1.Name = "txtNowZip1"
        Me.txtNowZip1.Size = New System.Drawing.Size(38, 23)
        Me.txtNowZip1.TabIndex = 1
        Me.txtNowZip1.Text = "1234"
        Me.txtNowZip1.WordWrap = False
        '
        'lblNowAddressCode
        '
        Me.lblNowAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNowAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNowAddressCode.Location = New System.Drawing.Point(482, 3)
        Me.lblNowAddressCode.Name = "lblNowAddressCode"
        Me.lblNowAddressCode.Size = New System.Drawing.Size(330, 26)
        Me.lblNowAddressCode.TabIndex = 234
        Me.lblNowAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlPersonKey
        '
        Me.pnlPersonKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPersonKey.Controls.Add(Me.txtRelation)
        Me.pnlPersonKey.Controls.Add(Me.pnlNationality)
        Me.pnlPersonKey.Controls.Add(Me.lblBaseDate)
        Me.pnlPersonKey.Controls.Add(Me.lblPersonAge)
        Me.pnlPersonKey.Controls.Add(Me.cmbPersonSex)
        Me.pnlPersonKey.Controls.Add(Me.txtBarcode)
        Me.pnlPersonKey.Controls.Add(Me.lblH_Barcode)
        Me.pnlPersonKey.Controls.Add(Me.lblH_Relation)
        Me.pnlPersonKey.Controls.Add(Me.lblH_FamilyCode)
        Me.pnlPersonKey.Controls.Add(Me.lblH_Nationality)
        Me.pnlPersonKey.Controls.Add(Me.txtPersonNo)
        Me.pnlPersonKey.Controls.Add(Me.txtFamilyCode)
        Me.pnlPersonKey.Controls.Add(Me.txtPersonBD)
        Me.pnlPersonKey.Controls.Add(Me.lblH_PersonNo)
        Me.pnlPersonKey.Controls.Add(Me.lblH_PersonNameKana)
        Me.pnlPersonKey.Controls.Add(Me.lblH_PersonAge)
        Me.pnlPersonKey.Controls.Add(Me.txtPersonName)
        Me.pnlPersonKey.Controls.Add(Me.txtPersonNameKana)
        Me.pnlPersonKey.Controls.Add(Me.btnC_PersonBD)
        Me.pnlPersonKey.Controls.Add(Me.lblH_PersonSex)
        Me.pnlPersonKey.Controls.Add(Me.lblH_PersonName)
        Me.pnlPersonKey.Controls.Add(Me.lblPersonSex)
        Me.pnlPersonKey.Controls.Add(Me.lblRelationName)
        Me.pnlPersonKey.Location = New System.Drawing.Point(10, 12)
        Me.pnlPersonKey.Name = "pnlPersonKey"
        Me.pnlPersonKey.Size = New System.Drawing.Size(828, 125)
        Me.pnlPersonKey.TabIndex = 0
        '
        'txtRelation
        '
        Me.txtRelation.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtRelation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRelation.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRelation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtRelation.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtRelation.Location = New System.Drawing.Point(493, 94)
        Me.txtRelation.MaxLength = 10
        Me.txtRelation.Name = "txtRelation"
        Me.txtRelation.Size = New System.Drawing.Size(95, 23)
        Me.txtRelation.TabIndex = 254
        Me.txtRelation.Text = "1234567890"
        Me.txtRelation.WordWrap = False
        '
        'pnlNationality
        '
        Me.pnlNationality.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.pnlNationality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNationality.Controls.Add(Me.rdoNationality0)
        Me.pnlNationality.Controls.Add(Me.rdoNationality1)
        Me.pnlNationality.Location = New System.Drawing.Point(117, 6)
        Me.pnlNationality.Name = "pnlNationality"
        Me.pnlNationality.Size = New System.Drawing.Size(148, 26)
        Me.pnlNationality.TabIndex = 251
        '
        'rdoNationality0
        '
        Me.rdoNationality0.BackColor = System.Drawing.Color.Transparent
        Me.rdoNationality0.Checked = True
        Me.rdoNationality0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoNationality0.Location = New System.Drawing.Point(3, 1)
        Me.rdoNationality0.Name = "rdoNationality0"
        Me.rdoNationality0.Size = New System.Drawing.Size(65, 23)
        Me.rdoNationality0.TabIndex = 0
        Me.rdoNationality0.TabStop = True
        Me.rdoNationality0.Text = "日本"
        Me.rdoNationality0.UseVisualStyleBackColor = False
        '
        'rdoNationality1
        '
        Me.rdoNationality1.BackColor = System.Drawing.Color.Transparent
        Me.rdoNationality1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoNationality1.Location = New System.Drawing.Point(74, 1)
        Me.rdoNationality1.Name = "rdoNationality1"
        Me.rdoNationality1.Size = New System.Drawing.Size(65, 23)
        Me.rdoNationality1.TabIndex = 1
        Me.rdoNationality1.Text = "外国"
        Me.rdoNationality1.UseVisualStyleBackColor = False
        '
        'lblBaseDate
        '
        Me.lblBaseDate.AutoSize = True
        Me.lblBaseDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBaseDate.Location = New System.Drawing.Point(657, 63)
        Me.lblBaseDate.Name = "lblBaseDate"
        Me.lblBaseDate.Size = New System.Drawing.Size(55, 15)
        Me.lblBaseDate.TabIndex = 250
        Me.lblBaseDate.Text = "基準日"
        '
        'lblPersonAge
        '
        Me.lblPersonAge.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonAge.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonAge.Location = New System.Drawing.Point(703, 35)
        Me.lblPersonAge.Name = "lblPersonAge"
        Me.lblPersonAge.Size = New System.Drawing.Size(104, 23)
        Me.lblPersonAge.TabIndex = 8
        Me.lblPersonAge.Text = "999歳"
        Me.lblPersonAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbPersonSex
        '
        Me.cmbPersonSex.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.cmbPersonSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPersonSex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPersonSex.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbPersonSex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbPersonSex.FormattingEnabled = True
        Me.cmbPersonSex.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbPersonSex.Location = New System.Drawing.Point(494, 64)
        Me.cmbPersonSex.Name = "cmbPersonSex"
        Me.cmbPersonSex.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPersonSex.Size = New System.Drawing.Size(110, 24)
        Me.cmbPersonSex.TabIndex = 9
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBarcode.Location = New System.Drawing.Point(649, 6)
        Me.txtBarcode.MaxLength = 13
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(158, 23)
        Me.txtBarcode.TabIndex = 3
        Me.txtBarcode.Text = "1234567890123"
        Me.txtBarcode.WordWrap = False
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Barcode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Barcode.ForeColor = System.Drawing.Color.White
        Me.lblH_Barcode.Location = New System.Drawing.Point(551, 6)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(99, 23)
        Me.lblH_Barcode.TabIndex = 155
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_Relation
        '
        Me.lblH_Relation.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Relation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Relation.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Relation.ForeColor = System.Drawing.Color.White
        Me.lblH_Relation.Location = New System.Drawing.Point(421, 94)
        Me.lblH_Relation.Name = "lblH_Relation"
        Me.lblH_Relation.Size = New System.Drawing.Size(73, 23)
        Me.lblH_Relation.TabIndex = 153
        Me.lblH_Relation.Text = "続柄"
        Me.lblH_Relation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_FamilyCode
        '
        Me.lblH_FamilyCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FamilyCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FamilyCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FamilyCode.ForeColor = System.Drawing.Color.White
        Me.lblH_FamilyCode.Location = New System.Drawing.Point(18, 94)
        Me.lblH_FamilyCode.Name = "lblH_FamilyCode"
        Me.lblH_FamilyCode.Size = New System.Drawing.Size(100, 23)
        Me.lblH_FamilyCode.TabIndex = 146
        Me.lblH_FamilyCode.Text = "世帯CD"
        Me.lblH_FamilyCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_Nationality
        '
        Me.lblH_Nationality.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Nationality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Nationality.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Nationality.ForeColor = System.Drawing.Color.White
        Me.lblH_Nationality.Location = New System.Drawing.Point(18, 6)
        Me.lblH_Nationality.Name = "lblH_Nationality"
        Me.lblH_Nationality.Size = New System.Drawing.Size(100, 26)
        Me.lblH_Nationality.TabIndex = 244
        Me.lblH_Nationality.Text = "国籍区分"
        Me.lblH_Nationality.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonNo
        '
        Me.txtPersonNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPersonNo.Location = New System.Drawing.Point(365, 6)
        Me.txtPersonNo.MaxLength = 13
        Me.txtPersonNo.Name = "txtPersonNo"
        Me.txtPersonNo.Size = New System.Drawing.Size(129, 23)
        Me.txtPersonNo.TabIndex = 2
        Me.txtPersonNo.Text = "1234567890"
        Me.txtPersonNo.WordWrap = False
        '
        'txtFamilyCode
        '
        Me.txtFamilyCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtFamilyCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFamilyCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFamilyCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtFamilyCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtFamilyCode.Location = New System.Drawing.Point(117, 94)
        Me.txtFamilyCode.MaxLength = 13
        Me.txtFamilyCode.Name = "txtFamilyCode"
        Me.txtFamilyCode.Size = New System.Drawing.Size(243, 23)
        Me.txtFamilyCode.TabIndex = 6
        Me.txtFamilyCode.Text = "1234567890"
        Me.txtFamilyCode.WordWrap = False
        '
        'txtPersonBD
        '
        Me.txtPersonBD.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonBD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonBD.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonBD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonBD.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPersonBD.Location = New System.Drawing.Point(500, 35)
        Me.txtPersonBD.MaxLength = 20
        Me.txtPersonBD.Name = "txtPersonBD"
        Me.txtPersonBD.Size = New System.Drawing.Size(137, 23)
        Me.txtPersonBD.TabIndex = 8
        Me.txtPersonBD.Text = "S37.08.20"
        Me.txtPersonBD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPersonBD.WordWrap = False
        '
        'lblH_PersonNo
        '
        Me.lblH_PersonNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonNo.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonNo.Location = New System.Drawing.Point(277, 6)
        Me.lblH_PersonNo.Name = "lblH_PersonNo"
        Me.lblH_PersonNo.Size = New System.Drawing.Size(88, 23)
        Me.lblH_PersonNo.TabIndex = 139
        Me.lblH_PersonNo.Text = "個人番号"
        Me.lblH_PersonNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_PersonNameKana
        '
        Me.lblH_PersonNameKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonNameKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonNameKana.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonNameKana.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonNameKana.Location = New System.Drawing.Point(18, 35)
        Me.lblH_PersonNameKana.Name = "lblH_PersonNameKana"
        Me.lblH_PersonNameKana.Size = New System.Drawing.Size(100, 23)
        Me.lblH_PersonNameKana.TabIndex = 86
        Me.lblH_PersonNameKana.Text = "カナ氏名"
        Me.lblH_PersonNameKana.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_PersonAge
        '
        Me.lblH_PersonAge.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonAge.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonAge.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonAge.Location = New System.Drawing.Point(648, 35)
        Me.lblH_PersonAge.Name = "lblH_PersonAge"
        Me.lblH_PersonAge.Size = New System.Drawing.Size(56, 23)
        Me.lblH_PersonAge.TabIndex = 243
        Me.lblH_PersonAge.Text = "年齢"
        Me.lblH_PersonAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonName
        '
        Me.txtPersonName.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtPersonName.Location = New System.Drawing.Point(117, 64)
        Me.txtPersonName.MaxLength = 100
        Me.txtPersonName.Name = "txtPersonName"
        Me.txtPersonName.Size = New System.Drawing.Size(245, 23)
        Me.txtPersonName.TabIndex = 5
        Me.txtPersonName.Text = "山田　太郎"
        Me.txtPersonName.WordWrap = False
        '
        'txtPersonNameKana
        '
        Me.txtPersonNameKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonNameKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonNameKana.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonNameKana.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonNameKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtPersonNameKana.Location = New System.Drawing.Point(117, 35)
        Me.txtPersonNameKana.MaxLength = 100
        Me.txtPersonNameKana.Name = "txtPersonNameKana"
        Me.txtPersonNameKana.Size = New System.Drawing.Size(245, 23)
        Me.txtPersonNameKana.TabIndex = 4
        Me.txtPersonNameKana.Text = "ﾔﾏﾀﾞ　ﾀﾛｳ"
        Me.txtPersonNameKana.WordWrap = False
        '
        'btnC_PersonBD
        '
        Me.btnC_PersonBD.BackColor = System.Drawing.Color.White
        Me.btnC_PersonBD.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_PersonBD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_PersonBD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_PersonBD.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_PersonBD.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_PersonBD.ForeColor = System.Drawing.Color.MediumBlue
        Me.btnC_PersonBD.Image = My.Resources.Resources.カレンダー小
        Me.btnC_PersonBD.Location = New System.Drawing.Point(381, 33)
        Me.btnC_PersonBD.Name = "btnC_PersonBD"
        Me.btnC_PersonBD.Size = New System.Drawing.Size(113, 26)
        Me.btnC_PersonBD.TabIndex = 7
        Me.btnC_PersonBD.Tag = ""
        Me.btnC_PersonBD.Text = " 生年月日"
        Me.btnC_PersonBD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_PersonBD.UseVisualStyleBackColor = False
        '
        'lblH_PersonSex
        '
        Me.lblH_PersonSex.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonSex.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonSex.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonSex.Location = New System.Drawing.Point(421, 63)
        Me.lblH_PersonSex.Name = "lblH_PersonSex"
        Me.lblH_PersonSex.Size = New System.Drawing.Size(73, 26)
        Me.lblH_PersonSex.TabIndex = 148
        Me.lblH_PersonSex.Text = "性別"
        Me.lblH_PersonSex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_PersonName
        '
        Me.lblH_PersonName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonName.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonName.Location = New System.Drawing.Point(18, 64)
        Me.lblH_PersonName.Name = "lblH_PersonName"
        Me.lblH_PersonName.Size = New System.Drawing.Size(100, 23)
        Me.lblH_PersonName.TabIndex = 151
        Me.lblH_PersonName.Text = "漢字氏名"
        Me.lblH_PersonName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonSex
        '
        Me.lblPersonSex.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonSex.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonSex.Location = New System.Drawing.Point(493, 63)
        Me.lblPersonSex.Name = "lblPersonSex"
        Me.lblPersonSex.Size = New System.Drawing.Size(112, 26)
        Me.lblPersonSex.TabIndex = 252
        Me.lblPersonSex.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRelationName
        '
        Me.lblRelationName.BackColor = System.Drawing.Color.Transparent
        Me.lblRelationName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRelationName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRelationName.Location = New System.Drawing.Point(587, 94)
        Me.lblRelationName.Name = "lblRelationName"
        Me.lblRelationName.Size = New System.Drawing.Size(220, 23)
        Me.lblRelationName.TabIndex = 253
        Me.lblRelationName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlProvisionChild
        '
        Me.pnlProvisionChild.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProvisionChild.Controls.Add(Me.lblChildDeclineDate)
        Me.pnlProvisionChild.Controls.Add(Me.lblH_ChildDeclineDate)
        Me.pnlProvisionChild.Controls.Add(Me.lblChildDecline)
        Me.pnlProvisionChild.Controls.Add(Me.lblH_ProvisionChild)
        Me.pnlProvisionChild.Controls.Add(Me.lblH_ChildKind)
        Me.pnlProvisionChild.Controls.Add(Me.cmbChildKind)
        Me.pnlProvisionChild.Controls.Add(Me.lblH_ChildDecline)
        Me.pnlProvisionChild.Controls.Add(Me.lblChildKind)
        Me.pnlProvisionChild.Location = New System.Drawing.Point(253, 668)
        Me.pnlProvisionChild.Name = "pnlProvisionChild"
        Me.pnlProvisionChild.Size = New System.Drawing.Size(661, 60)
        Me.pnlProvisionChild.TabIndex = 5
        Me.pnlProvisionChild.Visible = False
        '
        'lblChildDeclineDate
        '
        Me.lblChildDeclineDate.BackColor = System.Drawing.Color.Transparent
        Me.lblChildDeclineDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChildDeclineDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChildDeclineDate.Location = New System.Drawing.Point(494, 31)
        Me.lblChildDeclineDate.Name = "lblChildDeclineDate"
        Me.lblChildDeclineDate.Size = New System.Drawing.Size(137, 23)
        Me.lblChildDeclineDate.TabIndex = 186
        Me.lblChildDeclineDate.Text = "H21.03.01"
        Me.lblChildDeclineDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_ChildDeclineDate
        '
        Me.lblH_ChildDeclineDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ChildDeclineDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ChildDeclineDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ChildDeclineDate.ForeColor = System.Drawing.Color.White
        Me.lblH_ChildDeclineDate.Location = New System.Drawing.Point(421, 31)
        Me.lblH_ChildDeclineDate.Name = "lblH_ChildDeclineDate"
        Me.lblH_ChildDeclineDate.Size = New System.Drawing.Size(73, 23)
        Me.lblH_ChildDeclineDate.TabIndex = 185
        Me.lblH_ChildDeclineDate.Text = "辞退日"
        Me.lblH_ChildDeclineDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChildDecline
        '
        Me.lblChildDecline.BackColor = System.Drawing.Color.Transparent
        Me.lblChildDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChildDecline.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChildDecline.Location = New System.Drawing.Point(218, 31)
        Me.lblChildDecline.Name = "lblChildDecline"
        Me.lblChildDecline.Size = New System.Drawing.Size(81, 23)
        Me.lblChildDecline.TabIndex = 184
        Me.lblChildDecline.Text = "辞退"
        Me.lblChildDecline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_ProvisionChild
        '
        Me.lblH_ProvisionChild.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProvisionChild.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProvisionChild.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_ProvisionChild.ForeColor = System.Drawing.Color.White
        Me.lblH_ProvisionChild.Location = New System.Drawing.Point(3, 3)
        Me.lblH_ProvisionChild.Name = "lblH_ProvisionChild"
        Me.lblH_ProvisionChild.Size = New System.Drawing.Size(114, 26)
        Me.lblH_ProvisionChild.TabIndex = 178
        Me.lblH_ProvisionChild.Text = "子育て"
        Me.lblH_ProvisionChild.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_ChildKind
        '
        Me.lblH_ChildKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ChildKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ChildKind.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ChildKind.ForeColor = System.Drawing.Color.White
        Me.lblH_ChildKind.Location = New System.Drawing.Point(119, 3)
        Me.lblH_ChildKind.Name = "lblH_ChildKind"
        Me.lblH_ChildKind.Size = New System.Drawing.Size(100, 26)
        Me.lblH_ChildKind.TabIndex = 175
        Me.lblH_ChildKind.Text = "給付金区分"
        Me.lblH_ChildKind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbChildKind
        '
        Me.cmbChildKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChildKind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbChildKind.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbChildKind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbChildKind.FormattingEnabled = True
        Me.cmbChildKind.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbChildKind.Location = New System.Drawing.Point(219, 4)
        Me.cmbChildKind.Name = "cmbChildKind"
        Me.cmbChildKind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbChildKind.Size = New System.Drawing.Size(158, 24)
        Me.cmbChildKind.TabIndex = 0
        '
        'lblH_ChildDecline
        '
        Me.lblH_ChildDecline.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ChildDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ChildDecline.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ChildDecline.ForeColor = System.Drawing.Color.White
        Me.lblH_ChildDecline.Location = New System.Drawing.Point(119, 31)
        Me.lblH_ChildDecline.Name = "lblH_ChildDecline"
        Me.lblH_ChildDecline.Size = New System.Drawing.Size(100, 23)
        Me.lblH_ChildDecline.TabIndex = 171
        Me.lblH_ChildDecline.Text = "給付辞退"
        Me.lblH_ChildDecline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChildKind
        '
        Me.lblChildKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChildKind.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblChildKind.Location = New System.Drawing.Point(218, 3)
        Me.lblChildKind.Name = "lblChildKind"
        Me.lblChildKind.Size = New System.Drawing.Size(160, 26)
        Me.lblChildKind.TabIndex = 235
        Me.lblChildKind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlProvisionFixed
        '
        Me.pnlProvisionFixed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProvisionFixed.Controls.Add(Me.lblFixedDecline)
        Me.pnlProvisionFixed.Controls.Add(Me.lblFixedDeclineDate)
        Me.pnlProvisionFixed.Controls.Add(Me.lblH_FixedDeclineDate)
        Me.pnlProvisionFixed.Controls.Add(Me.lblH_FixedListKind)
        Me.pnlProvisionFixed.Controls.Add(Me.cmbFixedListKind)
        Me.pnlProvisionFixed.Controls.Add(Me.lblH_ProvisionFixed)
        Me.pnlProvisionFixed.Controls.Add(Me.lblH_FixedKind)
        Me.pnlProvisionFixed.Controls.Add(Me.cmbFixedKind)
        Me.pnlProvisionFixed.Controls.Add(Me.lblH_FixedDecline)
        Me.pnlProvisionFixed.Controls.Add(Me.lblFixedKind)
        Me.pnlProvisionFixed.Controls.Add(Me.lblFixedListKind)
        Me.pnlProvisionFixed.Location = New System.Drawing.Point(10, 136)
        Me.pnlProvisionFixed.Name = "pnlProvisionFixed"
        Me.pnlProvisionFixed.Size = New System.Drawing.Size(661, 60)
        Me.pnlProvisionFixed.TabIndex = 4
        '
        'lblFixedDecline
        '
        Me.lblFixedDecline.BackColor = System.Drawing.Color.Transparent
        Me.lblFixedDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFixedDecline.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFixedDecline.Location = New System.Drawing.Point(218, 31)
        Me.lblFixedDecline.Name = "lblFixedDecline"
        Me.lblFixedDecline.Size = New System.Drawing.Size(81, 23)
        Me.lblFixedDecline.TabIndex = 183
        Me.lblFixedDecline.Text = "辞退"
        Me.lblFixedDecline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFixedDeclineDate
        '
        Me.lblFixedDeclineDate.BackColor = System.Drawing.Color.Transparent
        Me.lblFixedDeclineDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFixedDeclineDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFixedDeclineDate.Location = New System.Drawing.Point(494, 31)
        Me.lblFixedDeclineDate.Name = "lblFixedDeclineDate"
        Me.lblFixedDeclineDate.Size = New System.Drawing.Size(137, 23)
        Me.lblFixedDeclineDate.TabIndex = 182
        Me.lblFixedDeclineDate.Text = "H21.03.01"
        Me.lblFixedDeclineDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_FixedDeclineDate
        '
        Me.lblH_FixedDeclineDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FixedDeclineDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FixedDeclineDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FixedDeclineDate.ForeColor = System.Drawing.Color.White
        Me.lblH_FixedDeclineDate.Location = New System.Drawing.Point(421, 31)
        Me.lblH_FixedDeclineDate.Name = "lblH_FixedDeclineDate"
        Me.lblH_FixedDeclineDate.Size = New System.Drawing.Size(73, 23)
        Me.lblH_FixedDeclineDate.TabIndex = 181
        Me.lblH_FixedDeclineDate.Text = "辞退日"
        Me.lblH_FixedDeclineDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_FixedListKind
        '
        Me.lblH_FixedListKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FixedListKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FixedListKind.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FixedListKind.ForeColor = System.Drawing.Color.White
        Me.lblH_FixedListKind.Location = New System.Drawing.Point(394, 3)
        Me.lblH_FixedListKind.Name = "lblH_FixedListKind"
        Me.lblH_FixedListKind.Size = New System.Drawing.Size(100, 26)
        Me.lblH_FixedListKind.TabIndex = 180
        Me.lblH_FixedListKind.Text = "リスト区分"
        Me.lblH_FixedListKind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbFixedListKind
        '
        Me.cmbFixedListKind.BackColor = System.Drawing.Color.White
        Me.cmbFixedListKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFixedListKind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFixedListKind.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFixedListKind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbFixedListKind.FormattingEnabled = True
        Me.cmbFixedListKind.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFixedListKind.Location = New System.Drawing.Point(494, 4)
        Me.cmbFixedListKind.Name = "cmbFixedListKind"
        Me.cmbFixedListKind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFixedListKind.Size = New System.Drawing.Size(158, 24)
        Me.cmbFixedListKind.TabIndex = 1
        '
        'lblH_ProvisionFixed
        '
        Me.lblH_ProvisionFixed.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProvisionFixed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProvisionFixed.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblH_ProvisionFixed.ForeColor = System.Drawing.Color.White
        Me.lblH_ProvisionFixed.Location = New System.Drawing.Point(3, 3)
        Me.lblH_ProvisionFixed.Name = "lblH_ProvisionFixed"
        Me.lblH_ProvisionFixed.Size = New System.Drawing.Size(114, 26)
        Me.lblH_ProvisionFixed.TabIndex = 178
        Me.lblH_ProvisionFixed.Text = "臨時福祉給付"
        Me.lblH_ProvisionFixed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_FixedKind
        '
        Me.lblH_FixedKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FixedKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FixedKind.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FixedKind.ForeColor = System.Drawing.Color.White
        Me.lblH_FixedKind.Location = New System.Drawing.Point(119, 3)
        Me.lblH_FixedKind.Name = "lblH_FixedKind"
        Me.lblH_FixedKind.Size = New System.Drawing.Size(100, 26)
        Me.lblH_FixedKind.TabIndex = 175
        Me.lblH_FixedKind.Text = "給付額区分"
        Me.lblH_FixedKind.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbFixedKind
        '
        Me.cmbFixedKind.BackColor = System.Drawing.Color.White
        Me.cmbFixedKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFixedKind.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbFixedKind.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbFixedKind.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbFixedKind.FormattingEnabled = True
        Me.cmbFixedKind.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbFixedKind.Location = New System.Drawing.Point(219, 4)
        Me.cmbFixedKind.Name = "cmbFixedKind"
        Me.cmbFixedKind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbFixedKind.Size = New System.Drawing.Size(158, 24)
        Me.cmbFixedKind.TabIndex = 0
        '
        'lblH_FixedDecline
        '
        Me.lblH_FixedDecline.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FixedDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FixedDecline.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FixedDecline.ForeColor = System.Drawing.Color.White
        Me.lblH_FixedDecline.Location = New System.Drawing.Point(119, 31)
        Me.lblH_FixedDecline.Name = "lblH_FixedDecline"
        Me.lblH_FixedDecline.Size = New System.Drawing.Size(100, 23)
        Me.lblH_FixedDecline.TabIndex = 171
        Me.lblH_FixedDecline.Text = "給付辞退"
        Me.lblH_FixedDecline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFixedKind
        '
        Me.lblFixedKind.BackColor = System.Drawing.Color.Transparent
        Me.lblFixedKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFixedKind.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFixedKind.Location = New System.Drawing.Point(218, 3)
        Me.lblFixedKind.Name = "lblFixedKind"
        Me.lblFixedKind.Size = New System.Drawing.Size(160, 26)
        Me.lblFixedKind.TabIndex = 253
        Me.lblFixedKind.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFixedListKind
        '
        Me.lblFixedListKind.BackColor = System.Drawing.Color.Transparent
        Me.lblFixedListKind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFixedListKind.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFixedListKind.Location = New System.Drawing.Point(494, 3)
        Me.lblFixedListKind.Name = "lblFixedListKind"
        Me.lblFixedListKind.Size = New System.Drawing.Size(160, 26)
        Me.lblFixedListKind.TabIndex = 254
        Me.lblFixedListKind.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRegistrant
        '
        Me.pnlRegistrant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRegistrant.Controls.Add(Me.lblH_Delete)
        Me.pnlRegistrant.Controls.Add(Me.cmbDelete)
        Me.pnlRegistrant.Controls.Add(Me.txtDeleteInformDate)
        Me.pnlRegistrant.Controls.Add(Me.btnC_DeleteInformDate)
        Me.pnlRegistrant.Controls.Add(Me.txtDeleteDate)
        Me.pnlRegistrant.Controls.Add(Me.btnC_DeleteDate)
        Me.pnlRegistrant.Controls.Add(Me.lblH_StayStart)
        Me.pnlRegistrant.Controls.Add(Me.cmbStayStart)
        Me.pnlRegistrant.Controls.Add(Me.txtStayStartInformDate)
        Me.pnlRegistrant.Controls.Add(Me.btnC_StayStartInformDate)
        Me.pnlRegistrant.Controls.Add(Me.txtStayStartDate)
        Me.pnlRegistrant.Controls.Add(Me.btnC_StayStartDate)
        Me.pnlRegistrant.Controls.Add(Me.txtRegistrantInformDate)
        Me.pnlRegistrant.Controls.Add(Me.btnC_RegistrantInformDate)
        Me.pnlRegistrant.Controls.Add(Me.txtRegistrantDate)
        Me.pnlRegistrant.Controls.Add(Me.btnC_RegistrantDate)
        Me.pnlRegistrant.Controls.Add(Me.lblStayStart)
        Me.pnlRegistrant.Controls.Add(Me.lblDelete)
        Me.pnlRegistrant.Location = New System.Drawing.Point(10, 355)
        Me.pnlRegistrant.Name = "pnlRegistrant"
        Me.pnlRegistrant.Size = New System.Drawing.Size(828, 111)
        Me.pnlRegistrant.TabIndex = 10
        '
        'lblH_Delete
        '
        Me.lblH_Delete.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Delete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Delete.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Delete.ForeColor = System.Drawing.Color.White
        Me.lblH_Delete.Location = New System.Drawing.Point(575, 75)
        Me.lblH_Delete.Name = "lblH_Delete"
        Me.lblH_Delete.Size = New System.Drawing.Size(85, 26)
        Me.lblH_Delete.TabIndex = 267
        Me.lblH_Delete.Text = "消除事由"
        Me.lblH_Delete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbDelete
        '
        Me.cmbDelete.BackColor = System.Drawing.Color.White
        Me.cmbDelete.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbDelete.FormattingEnabled = True
        Me.cmbDelete.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbDelete.Location = New System.Drawing.Point(660, 76)
        Me.cmbDelete.Name = "cmbDelete"
        Me.cmbDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDelete.Size = New System.Drawing.Size(158, 24)
        Me.cmbDelete.TabIndex = 13
        '
        'txtDeleteInformDate
        '
        Me.txtDeleteInformDate.AcceptsReturn = True
        Me.txtDeleteInformDate.BackColor = System.Drawing.Color.White
        Me.txtDeleteInformDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeleteInformDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.txtDeleteInformDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtDeleteInformDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDeleteInformDate.Location = New System.Drawing.Point(427, 78)
        Me.txtDeleteInformDate.MaxLength = 20
        Me.txtDeleteInformDate.Name = "txtDeleteInformDate"
        Me.txtDeleteInformDate.Size = New System.Drawing.Size(136, 23)
        Me.txtDeleteInformDate.TabIndex = 12
        Me.txtDeleteInformDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDeleteInformDate.WordWrap = False
        '
        'btnC_DeleteInformDate
        '
        Me.btnC_DeleteInformDate.BackColor = System.Drawing.Color.White
        Me.btnC_DeleteInformDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_DeleteInformDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_DeleteInformDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_DeleteInformDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_DeleteInformDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_DeleteInformDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_DeleteInformDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_DeleteInformDate.Location = New System.Drawing.Point(297, 75)
        Me.btnC_DeleteInformDate.Name = "btnC_DeleteInformDate"
        Me.btnC_DeleteInformDate.Size = New System.Drawing.Size(125, 28)
        Me.btnC_DeleteInformDate.TabIndex = 11
        Me.btnC_DeleteInformDate.Tag = ""
        Me.btnC_DeleteInformDate.Text = " 消除届出日"
        Me.btnC_DeleteInformDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_DeleteInformDate.UseVisualStyleBackColor = False
        '
        'txtDeleteDate
        '
        Me.txtDeleteDate.BackColor = System.Drawing.Color.White
        Me.txtDeleteDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDeleteDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.txtDeleteDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtDeleteDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDeleteDate.Location = New System.Drawing.Point(146, 78)
        Me.txtDeleteDate.MaxLength = 20
        Me.txtDeleteDate.Name = "txtDeleteDate"
        Me.txtDeleteDate.Size = New System.Drawing.Size(136, 23)
        Me.txtDeleteDate.TabIndex = 10
        Me.txtDeleteDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDeleteDate.WordWrap = False
        '
        'btnC_DeleteDate
        '
        Me.btnC_DeleteDate.BackColor = System.Drawing.Color.White
        Me.btnC_DeleteDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_DeleteDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_DeleteDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_DeleteDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_DeleteDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_DeleteDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_DeleteDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_DeleteDate.Location = New System.Drawing.Point(16, 75)
        Me.btnC_DeleteDate.Name = "btnC_DeleteDate"
        Me.btnC_DeleteDate.Size = New System.Drawing.Size(125, 28)
        Me.btnC_DeleteDate.TabIndex = 9
        Me.btnC_DeleteDate.Tag = ""
        Me.btnC_DeleteDate.Text = " 消除日"
        Me.btnC_DeleteDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_DeleteDate.UseVisualStyleBackColor = False
        '
        'lblH_StayStart
        '
        Me.lblH_StayStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_StayStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_StayStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_StayStart.ForeColor = System.Drawing.Color.White
        Me.lblH_StayStart.Location = New System.Drawing.Point(575, 41)
        Me.lblH_StayStart.Name = "lblH_StayStart"
        Me.lblH_StayStart.Size = New System.Drawing.Size(85, 26)
        Me.lblH_StayStart.TabIndex = 261
        Me.lblH_StayStart.Text = "住定事由"
        Me.lblH_StayStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbStayStart
        '
        Me.cmbStayStart.BackColor = System.Drawing.Color.White
        Me.cmbStayStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStayStart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbStayStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbStayStart.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbStayStart.FormattingEnabled = True
        Me.cmbStayStart.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbStayStart.Location = New System.Drawing.Point(660, 42)
        Me.cmbStayStart.Name = "cmbStayStart"
        Me.cmbStayStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbStayStart.Size = New System.Drawing.Size(158, 24)
        Me.cmbStayStart.TabIndex = 8
        '
        'txtStayStartInformDate
        '
        Me.txtStayStartInformDate.BackColor = System.Drawing.Color.White
        Me.txtStayStartInformDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStayStartInformDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.txtStayStartInformDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtStayStartInformDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtStayStartInformDate.Location = New System.Drawing.Point(427, 44)
        Me.txtStayStartInformDate.MaxLength = 20
        Me.txtStayStartInformDate.Name = "txtStayStartInformDate"
        Me.txtStayStartInformDate.Size = New System.Drawing.Size(136, 23)
        Me.txtStayStartInformDate.TabIndex = 7
        Me.txtStayStartInformDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtStayStartInformDate.WordWrap = False
        '
        'btnC_StayStartInformDate
        '
        Me.btnC_StayStartInformDate.BackColor = System.Drawing.Color.White
        Me.btnC_StayStartInformDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_StayStartInformDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_StayStartInformDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_StayStartInformDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_StayStartInformDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_StayStartInformDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_StayStartInformDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_StayStartInformDate.Location = New System.Drawing.Point(297, 41)
        Me.btnC_StayStartInformDate.Name = "btnC_StayStartInformDate"
        Me.btnC_StayStartInformDate.Size = New System.Drawing.Size(125, 28)
        Me.btnC_StayStartInformDate.TabIndex = 6
        Me.btnC_StayStartInformDate.Tag = ""
        Me.btnC_StayStartInformDate.Text = " 住定届出日"
        Me.btnC_StayStartInformDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_StayStartInformDate.UseVisualStyleBackColor = False
        '
        'txtStayStartDate
        '
        Me.txtStayStartDate.BackColor = System.Drawing.Color.White
        Me.txtStayStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtStayStartDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.txtStayStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtStayStartDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtStayStartDate.Location = New System.Drawing.Point(146, 44)
        Me.txtStayStartDate.MaxLength = 20
        Me.txtStayStartDate.Name = "txtStayStartDate"
        Me.txtStayStartDate.Size = New System.Drawing.Size(136, 23)
        Me.txtStayStartDate.TabIndex = 5
        Me.txtStayStartDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtStayStartDate.WordWrap = False
        '
        'btnC_StayStartDate
        '
        Me.btnC_StayStartDate.BackColor = System.Drawing.Color.White
        Me.btnC_StayStartDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_StayStartDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_StayStartDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_StayStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_StayStartDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_StayStartDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_StayStartDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_StayStartDate.Location = New System.Drawing.Point(16, 41)
        Me.btnC_StayStartDate.Name = "btnC_StayStartDate"
        Me.btnC_StayStartDate.Size = New System.Drawing.Size(125, 28)
        Me.btnC_StayStartDate.TabIndex = 4
        Me.btnC_StayStartDate.Tag = ""
        Me.btnC_StayStartDate.Text = " 住定日"
        Me.btnC_StayStartDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_StayStartDate.UseVisualStyleBackColor = False
        '
        'txtRegistrantInformDate
        '
        Me.txtRegistrantInformDate.BackColor = System.Drawing.Color.White
        Me.txtRegistrantInformDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegistrantInformDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.txtRegistrantInformDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtRegistrantInformDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRegistrantInformDate.Location = New System.Drawing.Point(427, 10)
        Me.txtRegistrantInformDate.MaxLength = 20
        Me.txtRegistrantInformDate.Name = "txtRegistrantInformDate"
        Me.txtRegistrantInformDate.Size = New System.Drawing.Size(136, 23)
        Me.txtRegistrantInformDate.TabIndex = 3
        Me.txtRegistrantInformDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRegistrantInformDate.WordWrap = False
        '
        'btnC_RegistrantInformDate
        '
        Me.btnC_RegistrantInformDate.BackColor = System.Drawing.Color.White
        Me.btnC_RegistrantInformDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_RegistrantInformDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_RegistrantInformDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_RegistrantInformDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_RegistrantInformDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_RegistrantInformDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_RegistrantInformDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_RegistrantInformDate.Location = New System.Drawing.Point(297, 7)
        Me.btnC_RegistrantInformDate.Name = "btnC_RegistrantInformDate"
        Me.btnC_RegistrantInformDate.Size = New System.Drawing.Size(125, 28)
        Me.btnC_RegistrantInformDate.TabIndex = 2
        Me.btnC_RegistrantInformDate.Tag = ""
        Me.btnC_RegistrantInformDate.Text = " 住民届出日"
        Me.btnC_RegistrantInformDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_RegistrantInformDate.UseVisualStyleBackColor = False
        '
        'txtRegistrantDate
        '
        Me.txtRegistrantDate.BackColor = System.Drawing.Color.White
        Me.txtRegistrantDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegistrantDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!)
        Me.txtRegistrantDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtRegistrantDate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRegistrantDate.Location = New System.Drawing.Point(146, 10)
        Me.txtRegistrantDate.MaxLength = 20
        Me.txtRegistrantDate.Name = "txtRegistrantDate"
        Me.txtRegistrantDate.Size = New System.Drawing.Size(136, 23)
        Me.txtRegistrantDate.TabIndex = 1
        Me.txtRegistrantDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtRegistrantDate.WordWrap = False
        '
        'btnC_RegistrantDate
        '
        Me.btnC_RegistrantDate.BackColor = System.Drawing.Color.White
        Me.btnC_RegistrantDate.BackgroundImage = My.Resources.Resources.臨時画面ボタン120_30非選択
        Me.btnC_RegistrantDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnC_RegistrantDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnC_RegistrantDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnC_RegistrantDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnC_RegistrantDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.btnC_RegistrantDate.Image = My.Resources.Resources.カレンダー小
        Me.btnC_RegistrantDate.Location = New System.Drawing.Point(16, 7)
        Me.btnC_RegistrantDate.Name = "btnC_RegistrantDate"
        Me.btnC_RegistrantDate.Size = New System.Drawing.Size(125, 28)
        Me.btnC_RegistrantDate.TabIndex = 0
        Me.btnC_RegistrantDate.Tag = ""
        Me.btnC_RegistrantDate.Text = " 住民日"
        Me.btnC_RegistrantDate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnC_RegistrantDate.UseVisualStyleBackColor = False
        '
        'lblStayStart
        '
        Me.lblStayStart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStayStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStayStart.Location = New System.Drawing.Point(659, 41)
        Me.lblStayStart.Name = "lblStayStart"
        Me.lblStayStart.Size = New System.Drawing.Size(160, 26)
        Me.lblStayStart.TabIndex = 268
        Me.lblStayStart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDelete
        '
        Me.lblDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDelete.Location = New System.Drawing.Point(659, 75)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(160, 26)
        Me.lblDelete.TabIndex = 269
        Me.lblDelete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSendAddress
        '
        Me.pnlSendAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSendAddress.Controls.Add(Me.cmbSendAddressCode)
        Me.pnlSendAddress.Controls.Add(Me.lblH_SendAddressCode)
        Me.pnlSendAddress.Controls.Add(Me.txtSendZip1)
        Me.pnlSendAddress.Controls.Add(Me.lblH_SendAddress)
        Me.pnlSendAddress.Controls.Add(Me.txtSendTownCode)
        Me.pnlSendAddress.Controls.Add(Me.txtSendAddress0)
        Me.pnlSendAddress.Controls.Add(Me.lblH_SendTownCode)
        Me.pnlSendAddress.Controls.Add(Me.txtSendAddress1)
        Me.pnlSendAddress.Controls.Add(Me.txtSendZip0)
        Me.pnlSendAddress.Controls.Add(Me.lblH_SendZip)
        Me.pnlSendAddress.Controls.Add(Me.lblSendAddressCode)
        Me.pnlSendAddress.Location = New System.Drawing.Point(10, 554)
        Me.pnlSendAddress.Name = "pnlSendAddress"
        Me.pnlSendAddress.Size = New System.Drawing.Size(828, 90)
        Me.pnlSendAddress.TabIndex = 12
        '
        'cmbSendAddressCode
        '
        Me.cmbSendAddressCode.BackColor = System.Drawing.Color.White
        Me.cmbSendAddressCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSendAddressCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSendAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSendAddressCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbSendAddressCode.FormattingEnabled = True
        Me.cmbSendAddressCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbSendAddressCode.Location = New System.Drawing.Point(483, 4)
        Me.cmbSendAddressCode.Name = "cmbSendAddressCode"
        Me.cmbSendAddressCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSendAddressCode.Size = New System.Drawing.Size(328, 24)
        Me.cmbSendAddressCode.TabIndex = 3
        '
        'lblH_SendAddressCode
        '
        Me.lblH_SendAddressCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_SendAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_SendAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_SendAddressCode.ForeColor = System.Drawing.Color.White
        Me.lblH_SendAddressCode.Location = New System.Drawing.Point(383, 3)
        Me.lblH_SendAddressCode.Name = "lblH_SendAddressCode"
        Me.lblH_SendAddressCode.Size = New System.Drawing.Size(100, 26)
        Me.lblH_SendAddressCode.TabIndex = 234
        Me.lblH_SendAddressCode.Text = "住所コード"
        Me.lblH_SendAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSendZip1
        '
        Me.txtSendZip1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendZip1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendZip1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtSendZip1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSendZip1.Location = New System.Drawing.Point(189, 5)
        Me.txtSendZip1.MaxLength = 4
        Me.txtSendZip1.Name = "txtSendZip1"
        Me.txtSendZip1.Size = New System.Drawing.Size(38, 23)
        Me.txtSendZip1.TabIndex = 1
        Me.txtSendZip1.Text = "1234"
        Me.txtSendZip1.WordWrap = False
        '
        'lblH_SendAddress
        '
        Me.lblH_SendAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_SendAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_SendAddress.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_SendAddress.ForeColor = System.Drawing.Color.White
        Me.lblH_SendAddress.Location = New System.Drawing.Point(3, 3)
        Me.lblH_SendAddress.Name = "lblH_SendAddress"
        Me.lblH_SendAddress.Size = New System.Drawing.Size(114, 26)
        Me.lblH_SendAddress.TabIndex = 111
        Me.lblH_SendAddress.Text = "送付先住所"
        Me.lblH_SendAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSendTownCode
        '
        Me.txtSendTownCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendTownCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendTownCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtSendTownCode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSendTownCode.Location = New System.Drawing.Point(331, 5)
        Me.txtSendTownCode.MaxLength = 5
        Me.txtSendTownCode.Name = "txtSendTownCode"
        Me.txtSendTownCode.Size = New System.Drawing.Size(46, 23)
        Me.txtSendTownCode.TabIndex = 2
        Me.txtSendTownCode.Text = "12345"
        Me.txtSendTownCode.WordWrap = False
        '
        'txtSendAddress0
        '
        Me.txtSendAddress0.BackColor = System.Drawing.Color.White
        Me.txtSendAddress0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendAddress0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendAddress0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtSendAddress0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSendAddress0.Location = New System.Drawing.Point(117, 32)
        Me.txtSendAddress0.MaxLength = 100
        Me.txtSendAddress0.Name = "txtSendAddress0"
        Me.txtSendAddress0.Size = New System.Drawing.Size(574, 23)
        Me.txtSendAddress0.TabIndex = 4
        Me.txtSendAddress0.WordWrap = False
        '
        'lblH_SendTownCode
        '
        Me.lblH_SendTownCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_SendTownCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_SendTownCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_SendTownCode.ForeColor = System.Drawing.Color.White
        Me.lblH_SendTownCode.Location = New System.Drawing.Point(242, 5)
        Me.lblH_SendTownCode.Name = "lblH_SendTownCode"
        Me.lblH_SendTownCode.Size = New System.Drawing.Size(90, 23)
        Me.lblH_SendTownCode.TabIndex = 229
        Me.lblH_SendTownCode.Text = "自治体CD"
        Me.lblH_SendTownCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtSendAddress1
        '
        Me.txtSendAddress1.BackColor = System.Drawing.Color.White
        Me.txtSendAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendAddress1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendAddress1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtSendAddress1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtSendAddress1.Location = New System.Drawing.Point(117, 59)
        Me.txtSendAddress1.MaxLength = 100
        Me.txtSendAddress1.Name = "txtSendAddress1"
        Me.txtSendAddress1.Size = New System.Drawing.Size(574, 23)
        Me.txtSendAddress1.TabIndex = 5
        Me.txtSendAddress1.WordWrap = False
        '
        'txtSendZip0
        '
        Me.txtSendZip0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSendZip0.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSendZip0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtSendZip0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSendZip0.Location = New System.Drawing.Point(151, 5)
        Me.txtSendZip0.MaxLength = 3
        Me.txtSendZip0.Name = "txtSendZip0"
        Me.txtSendZip0.Size = New System.Drawing.Size(32, 23)
        Me.txtSendZip0.TabIndex = 0
        Me.txtSendZip0.Text = "123"
        Me.txtSendZip0.WordWrap = False
        '
        'lblH_SendZip
        '
        Me.lblH_SendZip.AutoSize = True
        Me.lblH_SendZip.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_SendZip.Location = New System.Drawing.Point(121, 8)
        Me.lblH_SendZip.Name = "lblH_SendZip"
        Me.lblH_SendZip.Size = New System.Drawing.Size(24, 16)
        Me.lblH_SendZip.TabIndex = 227
        Me.lblH_SendZip.Text = "〒"
        '
        'lblSendAddressCode
        '
        Me.lblSendAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSendAddressCode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSendAddressCode.Location = New System.Drawing.Point(482, 3)
        Me.lblSendAddressCode.Name = "lblSendAddressCode"
        Me.lblSendAddressCode.Size = New System.Drawing.Size(330, 26)
        Me.lblSendAddressCode.TabIndex = 235
        Me.lblSendAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnActionCancel
        '
        Me.btnActionCancel.BackColor = System.Drawing.Color.White
        Me.btnActionCancel.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnActionCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActionCancel.CausesValidation = False
        Me.btnActionCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnActionCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnActionCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActionCancel.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnActionCancel.Image = My.Resources.Resources.戻る小
        Me.btnActionCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnActionCancel.Location = New System.Drawing.Point(1035, 652)
        Me.btnActionCancel.Name = "btnActionCancel"
        Me.btnActionCancel.Size = New System.Drawing.Size(97, 53)
        Me.btnActionCancel.TabIndex = 16
        Me.btnActionCancel.Text = "戻る"
        Me.btnActionCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnActionCancel.UseVisualStyleBackColor = False
        '
        'btnActionDelete
        '
        Me.btnActionDelete.BackColor = System.Drawing.Color.White
        Me.btnActionDelete.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnActionDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActionDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnActionDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActionDelete.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnActionDelete.ForeColor = System.Drawing.Color.Red
        Me.btnActionDelete.Image = My.Resources.Resources.停止
        Me.btnActionDelete.Location = New System.Drawing.Point(137, 651)
        Me.btnActionDelete.Name = "btnActionDelete"
        Me.btnActionDelete.Size = New System.Drawing.Size(97, 53)
        Me.btnActionDelete.TabIndex = 15
        Me.btnActionDelete.Text = "削除"
        Me.btnActionDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnActionDelete.UseVisualStyleBackColor = False
        Me.btnActionDelete.Visible = False
        '
        'btnActionUpdate
        '
        Me.btnActionUpdate.BackColor = System.Drawing.Color.White
        Me.btnActionUpdate.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnActionUpdate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnActionUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnActionUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnActionUpdate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnActionUpdate.Image = My.Resources.Resources.更新
        Me.btnActionUpdate.Location = New System.Drawing.Point(13, 651)
        Me.btnActionUpdate.Name = "btnActionUpdate"
        Me.btnActionUpdate.Size = New System.Drawing.Size(97, 53)
        Me.btnActionUpdate.TabIndex = 14
        Me.btnActionUpdate.Text = "更新"
        Me.btnActionUpdate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnActionUpdate.UseVisualStyleBackColor = False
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
        Me.btnClear.Location = New System.Drawing.Point(858, 114)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(120, 37)
        Me.btnClear.TabIndex = 2
        Me.btnClear.Tag = ""
        Me.btnClear.Text = "条件クリア"
        Me.btnClear.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.White
        Me.btnSearch.BackgroundImage = My.Resources.Resources.臨時画面検索ボタン
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSearch.Enabled = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.Image = My.Resources.Resources.検索小1
        Me.btnSearch.Location = New System.Drawing.Point(858, 66)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(120, 37)
        Me.btnSearch.TabIndex = 1
        Me.btnSearch.Tag = ""
        Me.btnSearch.Text = " 照合"
        Me.btnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'btnSearchAgain
        '
        Me.btnSearchAgain.BackColor = System.Drawing.Color.White
        Me.btnSearchAgain.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnSearchAgain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchAgain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSearchAgain.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchAgain.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearchAgain.Image = My.Resources.Resources.検索小1
        Me.btnSearchAgain.Location = New System.Drawing.Point(1002, 66)
        Me.btnSearchAgain.Name = "btnSearchAgain"
        Me.btnSearchAgain.Size = New System.Drawing.Size(120, 37)
        Me.btnSearchAgain.TabIndex = 3
        Me.btnSearchAgain.Tag = ""
        Me.btnSearchAgain.Text = " 再照合"
        Me.btnSearchAgain.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSearchAgain.UseVisualStyleBackColor = False
        '
        'lblActionMode
        '
        Me.lblActionMode.BackColor = System.Drawing.Color.Transparent
        Me.lblActionMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblActionMode.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblActionMode.Location = New System.Drawing.Point(929, 24)
        Me.lblActionMode.Name = "lblActionMode"
        Me.lblActionMode.Size = New System.Drawing.Size(120, 28)
        Me.lblActionMode.TabIndex = 206
        Me.lblActionMode.Text = "更　新"
        Me.lblActionMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlAddItem
        '
        Me.pnlAddItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAddItem.Controls.Add(Me.cltAddItem)
        Me.pnlAddItem.Controls.Add(Me.lblH_AddItem)
        Me.pnlAddItem.Location = New System.Drawing.Point(837, 195)
        Me.pnlAddItem.Name = "pnlAddItem"
        Me.pnlAddItem.Size = New System.Drawing.Size(295, 271)
        Me.pnlAddItem.TabIndex = 13
        '
        'cltAddItem
        '
        Me.cltAddItem.BackColor = System.Drawing.Color.White
        Me.cltAddItem.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cltAddItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cltAddItem.FormattingEnabled = True
        Me.cltAddItem.HorizontalScrollbar = True
        Me.cltAddItem.Location = New System.Drawing.Point(6, 32)
        Me.cltAddItem.Name = "cltAddItem"
        Me.cltAddItem.Size = New System.Drawing.Size(284, 229)
        Me.cltAddItem.TabIndex = 0
        '
        'lblH_AddItem
        '
        Me.lblH_AddItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AddItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AddItem.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AddItem.ForeColor = System.Drawing.Color.White
        Me.lblH_AddItem.Location = New System.Drawing.Point(6, 3)
        Me.lblH_AddItem.Name = "lblH_AddItem"
        Me.lblH_AddItem.Size = New System.Drawing.Size(120, 26)
        Me.lblH_AddItem.TabIndex = 209
        Me.lblH_AddItem.Text = "加算対象項目"
        Me.lblH_AddItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm名簿データ個別更新
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1144, 717)
        Me.Controls.Add(Me.pnlAddItem)
        Me.Controls.Add(Me.pnlProvisionChild)
        Me.Controls.Add(Me.btnSearchAgain)
        Me.Controls.Add(Me.pnlProvisionFixed)
        Me.Controls.Add(Me.pnlModify)
        Me.Controls.Add(Me.pnlCondition)
        Me.Controls.Add(Me.pnlRegistrant)
        Me.Controls.Add(Me.pnlSendAddress)
        Me.Controls.Add(Me.btnActionDelete)
        Me.Controls.Add(Me.pnlForeigner)
        Me.Controls.Add(Me.pnlPersonKey)
        Me.Controls.Add(Me.pnlNowAddress)
        Me.Controls.Add(Me.pnlMoveAddress)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblActionMode)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnActionCancel)
        Me.Controls.Add(Me.btnActionUpdate)
        Me.KeyPreview = True
        Me.Name = "frm名簿データ個別更新"
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlForeigner.ResumeLayout(False)
        Me.pnlForeigner.PerformLayout()
        Me.pnlMoveAddress.ResumeLayout(False)
        Me.pnlMoveAddress.PerformLayout()
        Me.pnlModify.ResumeLayout(False)
        Me.pnlModify.PerformLayout()
        Me.pnlNowAddress.ResumeLayout(False)
        Me.pnlNowAddress.PerformLayout()
        Me.pnlPersonKey.ResumeLayout(False)
        Me.pnlPersonKey.PerformLayout()
        Me.pnlNationality.ResumeLayout(False)
        Me.pnlProvisionChild.ResumeLayout(False)
        Me.pnlProvisionFixed.ResumeLayout(False)
        Me.pnlRegistrant.ResumeLayout(False)
        Me.pnlRegistrant.PerformLayout()
        Me.pnlSendAddress.ResumeLayout(False)
        Me.pnlSendAddress.PerformLayout()
        Me.pnlAddItem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
