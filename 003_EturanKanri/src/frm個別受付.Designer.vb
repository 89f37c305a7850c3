Partial Class frm個別受付

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblH_Barcode = New EturanKanri.LabelNoClear()
        Me.txtBarcode = New EturanKanri.TextBoxNumber()
        Me.lblH_SupplyNo = New EturanKanri.LabelNoClear()
        Me.lblSupplyNo = New System.Windows.Forms.Label()
        Me.lblH_Nationality = New EturanKanri.LabelNoClear()
        Me.lblNationality = New System.Windows.Forms.Label()
        Me.lblDeputy = New EturanKanri.LabelNoClear()
        Me.lblH_AcceptDate = New EturanKanri.LabelNoClear()
        Me.txtAcceptDate = New EturanKanri.TextBoxDate()
        Me.btnAcceptDate = New EturanKanri.ButtonCalendar()
        Me.lblH_AcceptPlace = New EturanKanri.LabelNoClear()
        Me.lblAcceptPlace = New System.Windows.Forms.Label()
        Me.lblH_AcceptTerminal = New EturanKanri.LabelNoClear()
        Me.lblAcceptTerminal = New System.Windows.Forms.Label()
        Me.pnlPersonInfo = New System.Windows.Forms.Panel()
        Me.lblH_PersonName = New EturanKanri.LabelNoClear()
        Me.txtPersonNameKana = New EturanKanri.TextBoxKana()
        Me.lblPersonName = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblH_PersonBD = New EturanKanri.LabelNoClear()
        Me.txtPersonBD = New EturanKanri.TextBoxDate()
        Me.lblH_PersonSex = New EturanKanri.LabelNoClear()
        Me.lblPersonalSex = New System.Windows.Forms.Label()
        Me.lblH_PersonAge = New EturanKanri.LabelNoClear()
        Me.lblPersonAge = New System.Windows.Forms.Label()
        Me.lblH_PersonNo = New EturanKanri.LabelNoClear()
        Me.lblPersonNo = New System.Windows.Forms.Label()
        Me.lblAttention1 = New System.Windows.Forms.Label()
        Me.lblAttention2 = New System.Windows.Forms.Label()
        Me.chkDecline = New System.Windows.Forms.CheckBox()
        Me.chkRepayment = New System.Windows.Forms.CheckBox()
        Me.lblH_RelationCode = New EturanKanri.LabelNoClear()
        Me.lblRelationCode = New System.Windows.Forms.Label()
        Me.lblRelation = New System.Windows.Forms.Label()
        Me.lblH_Zip = New EturanKanri.LabelNoClear()
        Me.lblZip = New System.Windows.Forms.Label()
        Me.lblH_AddressCode = New EturanKanri.LabelNoClear()
        Me.lblAddressCode = New System.Windows.Forms.Label()
        Me.lblH_Address = New EturanKanri.LabelNoClear()
        Me.lblAddress0 = New System.Windows.Forms.Label()
        Me.lblAddress1 = New System.Windows.Forms.Label()
        Me.lblH_TelNo = New EturanKanri.LabelNoClear()
        Me.lblTelNo = New System.Windows.Forms.Label()
        Me.lblH_AddItem = New EturanKanri.LabelNoClear()
        Me.lblAddItem = New System.Windows.Forms.Label()
        Me.cmbAddItem = New System.Windows.Forms.ComboBox()
        Me.pnlRegistrantInfo = New System.Windows.Forms.Panel()
        Me.lblH_RegistrantDate = New EturanKanri.LabelNoClear()
        Me.lblRegistrantDate = New System.Windows.Forms.Label()
        Me.lblH_DeleteDate = New EturanKanri.LabelNoClear()
        Me.lblDeleteDate = New System.Windows.Forms.Label()
        Me.lblH_Delete = New EturanKanri.LabelNoClear()
        Me.lblDeleteCode = New System.Windows.Forms.Label()
        Me.lblDelete = New System.Windows.Forms.Label()
        Me.lblH_MoveAddress = New EturanKanri.LabelNoClear()
        Me.lblMoveAddress0 = New System.Windows.Forms.Label()
        Me.lblMoveAddress1 = New System.Windows.Forms.Label()
        Me.pnlFamilyInfo = New System.Windows.Forms.Panel()
        Me.lblH_FamilyInfo = New EturanKanri.LabelNoClear()
        Me.btnFamilyInfoWide = New System.Windows.Forms.Button()
        Me.btnFamilyInfoNarrow = New System.Windows.Forms.Button()
        Me.dgvFamilyInfo = New System.Windows.Forms.DataGridView()
        Me.pnlBankInfo = New System.Windows.Forms.Panel()
        Me.rdoSupplyWayBank = New EturanKanri.ImageRadioButton()
        Me.rdoSupplyWayPostOffice = New EturanKanri.ImageRadioButton()
        Me.rdoSupplyWayCash = New EturanKanri.ImageRadioButton()
        Me.pnlBank = New System.Windows.Forms.Panel()
        Me.lblH_BankItem = New EturanKanri.LabelNoClear()
        Me.rdoBankItem0 = New System.Windows.Forms.RadioButton()
        Me.rdoBankItem1 = New System.Windows.Forms.RadioButton()
        Me.rdoBankItem4 = New System.Windows.Forms.RadioButton()
        Me.lblH_BankName = New EturanKanri.LabelNoClear()
        Me.txtBankNameNo = New EturanKanri.TextBoxNumber()
        Me.lblBankName = New System.Windows.Forms.Label()
        Me.lblH_BranchName = New EturanKanri.LabelNoClear()
        Me.txtBranchNameNo = New EturanKanri.TextBoxNumber()
        Me.lblBranchName = New System.Windows.Forms.Label()
        Me.lblH_AccountNo = New EturanKanri.LabelNoClear()
        Me.txtAccountNo = New EturanKanri.TextBoxNumber()
        Me.lblH_AccountName = New EturanKanri.LabelNoClear()
        Me.txtAccountName = New EturanKanri.TextBoxKana()
        Me.pnlPostOffice = New System.Windows.Forms.Panel()
        Me.lblH_BookNo0 = New EturanKanri.LabelNoClear()
        Me.txtBookNo0 = New EturanKanri.TextBoxNumber()
        Me.lblH_BookNo1 = New EturanKanri.LabelNoClear()
        Me.txtBookNo1 = New EturanKanri.TextBoxNumber()
        Me.lblH_BookAccountName = New EturanKanri.LabelNoClear()
        Me.txtBookAccountName = New EturanKanri.TextBoxKana()
        Me.pnlCash = New System.Windows.Forms.Panel()
        Me.lblH_Cash = New EturanKanri.LabelNoClear()
        Me.pnlReason = New System.Windows.Forms.Panel()
        Me.lblH_Reason = New EturanKanri.LabelNoClear()
        Me.cmbReason = New System.Windows.Forms.ComboBox()
        Me.pnlAgain = New System.Windows.Forms.Panel()
        Me.lblH_Again = New EturanKanri.LabelNoClear()
        Me.cmbAgain = New System.Windows.Forms.ComboBox()
        Me.pnlFamilyStateInfo = New System.Windows.Forms.Panel()
        Me.chkNotReach = New System.Windows.Forms.CheckBox()
        Me.lblH_ReprintCount = New EturanKanri.LabelNoClear()
        Me.lblReprintCount = New System.Windows.Forms.Label()
        Me.tabProgressInfo = New System.Windows.Forms.TabControl()
        Me.tbpProgressShow = New System.Windows.Forms.TabPage()
        Me.tbpProgressShowRepayment = New System.Windows.Forms.TabPage()
        Me.tbpProgressDate = New System.Windows.Forms.TabPage()
        Me.lblProgressPost = New System.Windows.Forms.Label()
        Me.lblProgressAccept = New System.Windows.Forms.Label()
        Me.lblProgressExamine = New System.Windows.Forms.Label()
        Me.lblProgressPreparePay = New System.Windows.Forms.Label()
        Me.lblProgressComplete = New System.Windows.Forms.Label()
        Me.lblA_Progress0 = New System.Windows.Forms.Label()
        Me.lblA_Progress1 = New System.Windows.Forms.Label()
        Me.lblA_Progress2 = New System.Windows.Forms.Label()
        Me.lblA_Progress3 = New System.Windows.Forms.Label()
        Me.lblProgressReturn = New System.Windows.Forms.Label()
        Me.lblA_Progress0Er = New System.Windows.Forms.Label()
        Me.lblProgressExamineNG = New System.Windows.Forms.Label()
        Me.lblA_Progress2Er = New System.Windows.Forms.Label()
        Me.lblProgressPayNG = New System.Windows.Forms.Label()
        Me.lblA_Progress3Er = New System.Windows.Forms.Label()
        Me.lblProgressDecline = New System.Windows.Forms.Label()
        Me.lblProgressRepayment = New System.Windows.Forms.Label()
        Me.lblProgressRepaymentTarget = New System.Windows.Forms.Label()
        Me.lblProgressRegRepaymentBankInfo = New System.Windows.Forms.Label()
        Me.lblProgressCreateRepaymentData = New System.Windows.Forms.Label()
        Me.lblProgressRepaymentFix = New System.Windows.Forms.Label()
        Me.lblA_ProgressRepayment0 = New System.Windows.Forms.Label()
        Me.lblA_ProgressRepayment1 = New System.Windows.Forms.Label()
        Me.lblA_ProgressRepayment2 = New System.Windows.Forms.Label()
        Me.lblA_ProgressRepayment3 = New System.Windows.Forms.Label()
        Me.lblProgressCompleteR = New System.Windows.Forms.Label()
        Me.lblH_ProgressDatePost = New EturanKanri.LabelNoClear()
        Me.lblProgressDatePost = New System.Windows.Forms.Label()
        Me.lblH_ProgressDatePostAgain = New EturanKanri.LabelNoClear()
        Me.lblProgressDatePostAgain = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateRetuen = New EturanKanri.LabelNoClear()
        Me.lblProgressDateRetuen = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateAccept = New EturanKanri.LabelNoClear()
        Me.lblProgressDateAccept = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateExamine = New EturanKanri.LabelNoClear()
        Me.lblProgressDateExamine = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateRegBankInfo = New EturanKanri.LabelNoClear()
        Me.lblProgressDateRegBankInfo = New System.Windows.Forms.Label()
        Me.lblH_ProgressDatePostNotice = New EturanKanri.LabelNoClear()
        Me.lblProgressDatePostNotice = New System.Windows.Forms.Label()
        Me.lblH_ProgressDatePaySchedule = New EturanKanri.LabelNoClear()
        Me.lblProgressDatePaySchedule = New System.Windows.Forms.Label()
        Me.lblH_ProgressDatePay = New EturanKanri.LabelNoClear()
        Me.lblProgressDatePay = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateDecline = New EturanKanri.LabelNoClear()
        Me.lblProgressDateDecline = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateRepayment = New EturanKanri.LabelNoClear()
        Me.lblProgressDateRepayment = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateRequestRepaymentPost = New EturanKanri.LabelNoClear()
        Me.lblProgressDateRequestRepaymentPost = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateReceiveRepaymentPost = New EturanKanri.LabelNoClear()
        Me.lblProgressDateReceiveRepaymentPost = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateRepaymentTarget = New EturanKanri.LabelNoClear()
        Me.lblProgressDateRepaymentTarget = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateRegRepaymentBankInfo = New EturanKanri.LabelNoClear()
        Me.lblProgressDateRegRepaymentBankInfo = New System.Windows.Forms.Label()
        Me.lblH_ProgressDateCreateRepaymentData = New EturanKanri.LabelNoClear()
        Me.lblProgressDateCreateRepaymentData = New System.Windows.Forms.Label()
        Me.btnAccept = New System.Windows.Forms.Button()
        Me.pnlFunction = New System.Windows.Forms.Panel()
        Me.lblH_Function1 = New System.Windows.Forms.Label()
        Me.btnF01 = New System.Windows.Forms.Button()
        Me.lblH_Function2 = New System.Windows.Forms.Label()
        Me.btnF02 = New System.Windows.Forms.Button()
        Me.lblH_Function3 = New System.Windows.Forms.Label()
        Me.btnF03 = New System.Windows.Forms.Button()
        Me.lblH_Function4 = New System.Windows.Forms.Label()
        Me.btnF04 = New System.Windows.Forms.Button()
        Me.lblH_Function5 = New System.Windows.Forms.Label()
        Me.btnF05 = New System.Windows.Forms.Button()
        Me.lblH_Function6 = New System.Windows.Forms.Label()
        Me.btnF06 = New System.Windows.Forms.Button()
        Me.lblH_Function7 = New System.Windows.Forms.Label()
        Me.btnF07 = New System.Windows.Forms.Button()
        Me.lblH_Function8 = New System.Windows.Forms.Label()
        Me.btnF08 = New System.Windows.Forms.Button()
        Me.lblH_Function9 = New System.Windows.Forms.Label()
        Me.btnF09 = New System.Windows.Forms.Button()
        Me.lblH_Function10 = New System.Windows.Forms.Label()
        Me.btnF10 = New System.Windows.Forms.Button()
        Me.lblH_Function11 = New System.Windows.Forms.Label()
        Me.btnF11 = New System.Windows.Forms.Button()
        Me.lblH_Function12 = New System.Windows.Forms.Label()
        Me.btnF12 = New System.Windows.Forms.Button()
        Me.pnlCover1 = New System.Windows.Forms.Panel()
        Me.lblCover = New System.Windows.Forms.Label()
        Me.pnlCover2 = New System.Windows.Forms.Panel()
        Me.col状況 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col漢字氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col続柄 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col性別 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col年齢 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col生年月日 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col給付額 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col個人番号 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.col消除事由 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colカナ氏名 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader.SuspendLayout()
        Me.pnlPersonInfo.SuspendLayout()
        Me.pnlRegistrantInfo.SuspendLayout()
        Me.pnlFamilyInfo.SuspendLayout()
        Me.pnlBankInfo.SuspendLayout()
        Me.pnlBank.SuspendLayout()
        Me.pnlPostOffice.SuspendLayout()
        Me.pnlCash.SuspendLayout()
        Me.pnlReason.SuspendLayout()
        Me.pnlAgain.SuspendLayout()
        Me.pnlFamilyStateInfo.SuspendLayout()
        Me.tabProgressInfo.SuspendLayout()
        Me.tbpProgressShow.SuspendLayout()
        Me.tbpProgressShowRepayment.SuspendLayout()
        Me.tbpProgressDate.SuspendLayout()
        Me.pnlFunction.SuspendLayout()
        Me.pnlCover1.SuspendLayout()
        CType(Me.dgvFamilyInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1000, 76)
        Me.pnlHeader.TabIndex = 1
        Me.pnlHeader.Controls.Add(Me.lblH_Barcode)
        Me.pnlHeader.Controls.Add(Me.txtBarcode)
        Me.pnlHeader.Controls.Add(Me.lblH_SupplyNo)
        Me.pnlHeader.Controls.Add(Me.lblSupplyNo)
        Me.pnlHeader.Controls.Add(Me.lblH_Nationality)
        Me.pnlHeader.Controls.Add(Me.lblNationality)
        Me.pnlHeader.Controls.Add(Me.lblDeputy)
        Me.pnlHeader.Controls.Add(Me.lblH_AcceptDate)
        Me.pnlHeader.Controls.Add(Me.txtAcceptDate)
        Me.pnlHeader.Controls.Add(Me.btnAcceptDate)
        Me.pnlHeader.Controls.Add(Me.lblH_AcceptPlace)
        Me.pnlHeader.Controls.Add(Me.lblAcceptPlace)
        Me.pnlHeader.Controls.Add(Me.lblH_AcceptTerminal)
        Me.pnlHeader.Controls.Add(Me.lblAcceptTerminal)
        '
        'lblH_Barcode
        '
        Me.lblH_Barcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Barcode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Barcode.ForeColor = System.Drawing.Color.White
        Me.lblH_Barcode.Location = New System.Drawing.Point(12, 10)
        Me.lblH_Barcode.Name = "lblH_Barcode"
        Me.lblH_Barcode.Size = New System.Drawing.Size(90, 26)
        Me.lblH_Barcode.TabIndex = 2
        Me.lblH_Barcode.Text = "バーコード"
        Me.lblH_Barcode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBarcode
        '
        Me.txtBarcode.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtBarcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBarcode.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBarcode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBarcode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBarcode.Location = New System.Drawing.Point(101, 10)
        Me.txtBarcode.MaxLength = 20
        Me.txtBarcode.Name = "txtBarcode"
        Me.txtBarcode.Size = New System.Drawing.Size(190, 26)
        Me.txtBarcode.TabIndex = 3
        Me.txtBarcode.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtBarcode.WordWrap = False
        '
        'lblH_SupplyNo
        '
        Me.lblH_SupplyNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_SupplyNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_SupplyNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_SupplyNo.ForeColor = System.Drawing.Color.White
        Me.lblH_SupplyNo.Location = New System.Drawing.Point(302, 10)
        Me.lblH_SupplyNo.Name = "lblH_SupplyNo"
        Me.lblH_SupplyNo.Size = New System.Drawing.Size(90, 26)
        Me.lblH_SupplyNo.TabIndex = 4
        Me.lblH_SupplyNo.Text = "支給番号"
        Me.lblH_SupplyNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSupplyNo
        '
        Me.lblSupplyNo.BackColor = System.Drawing.Color.White
        Me.lblSupplyNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSupplyNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSupplyNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblSupplyNo.Location = New System.Drawing.Point(391, 10)
        Me.lblSupplyNo.Name = "lblSupplyNo"
        Me.lblSupplyNo.Size = New System.Drawing.Size(150, 26)
        Me.lblSupplyNo.TabIndex = 5
        Me.lblSupplyNo.Text = ""
        Me.lblSupplyNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_Nationality
        '
        Me.lblH_Nationality.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Nationality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Nationality.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Nationality.ForeColor = System.Drawing.Color.White
        Me.lblH_Nationality.Location = New System.Drawing.Point(552, 10)
        Me.lblH_Nationality.Name = "lblH_Nationality"
        Me.lblH_Nationality.Size = New System.Drawing.Size(90, 26)
        Me.lblH_Nationality.TabIndex = 6
        Me.lblH_Nationality.Text = "国籍区分"
        Me.lblH_Nationality.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNationality
        '
        Me.lblNationality.BackColor = System.Drawing.Color.White
        Me.lblNationality.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNationality.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNationality.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblNationality.Location = New System.Drawing.Point(641, 10)
        Me.lblNationality.Name = "lblNationality"
        Me.lblNationality.Size = New System.Drawing.Size(90, 26)
        Me.lblNationality.TabIndex = 7
        Me.lblNationality.Text = ""
        Me.lblNationality.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDeputy
        '
        Me.lblDeputy.BackColor = System.Drawing.Color.Transparent
        Me.lblDeputy.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDeputy.ForeColor = System.Drawing.Color.Red
        Me.lblDeputy.Location = New System.Drawing.Point(745, 10)
        Me.lblDeputy.Name = "lblDeputy"
        Me.lblDeputy.Size = New System.Drawing.Size(120, 26)
        Me.lblDeputy.TabIndex = 8
        Me.lblDeputy.Text = "代理人申請"
        Me.lblDeputy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeputy.Visible = False
        '
        'lblH_AcceptDate
        '
        Me.lblH_AcceptDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AcceptDate.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptDate.Location = New System.Drawing.Point(12, 42)
        Me.lblH_AcceptDate.Name = "lblH_AcceptDate"
        Me.lblH_AcceptDate.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AcceptDate.TabIndex = 9
        Me.lblH_AcceptDate.Text = "受付日"
        Me.lblH_AcceptDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAcceptDate
        '
        Me.txtAcceptDate.BackColor = System.Drawing.Color.White
        Me.txtAcceptDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAcceptDate.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAcceptDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAcceptDate.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAcceptDate.Location = New System.Drawing.Point(101, 42)
        Me.txtAcceptDate.MaxLength = 20
        Me.txtAcceptDate.Name = "txtAcceptDate"
        Me.txtAcceptDate.Size = New System.Drawing.Size(160, 26)
        Me.txtAcceptDate.TabIndex = 10
        Me.txtAcceptDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAcceptDate.WordWrap = False
        '
        'btnAcceptDate
        '
        Me.btnAcceptDate.BackColor = System.Drawing.Color.White
        Me.btnAcceptDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAcceptDate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAcceptDate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAcceptDate.Image = My.Resources.Resources.カレンダー小
        Me.btnAcceptDate.Location = New System.Drawing.Point(262, 42)
        Me.btnAcceptDate.Name = "btnAcceptDate"
        Me.btnAcceptDate.Size = New System.Drawing.Size(30, 26)
        Me.btnAcceptDate.TabIndex = 11
        Me.btnAcceptDate.Tag = ""
        Me.btnAcceptDate.UseVisualStyleBackColor = False
        '
        'lblH_AcceptPlace
        '
        Me.lblH_AcceptPlace.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AcceptPlace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AcceptPlace.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AcceptPlace.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptPlace.Location = New System.Drawing.Point(302, 42)
        Me.lblH_AcceptPlace.Name = "lblH_AcceptPlace"
        Me.lblH_AcceptPlace.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AcceptPlace.TabIndex = 12
        Me.lblH_AcceptPlace.Text = "受付場所"
        Me.lblH_AcceptPlace.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAcceptPlace
        '
        Me.lblAcceptPlace.BackColor = System.Drawing.Color.White
        Me.lblAcceptPlace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAcceptPlace.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAcceptPlace.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAcceptPlace.Location = New System.Drawing.Point(391, 42)
        Me.lblAcceptPlace.Name = "lblAcceptPlace"
        Me.lblAcceptPlace.Size = New System.Drawing.Size(150, 26)
        Me.lblAcceptPlace.TabIndex = 13
        Me.lblAcceptPlace.Text = ""
        Me.lblAcceptPlace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_AcceptTerminal
        '
        Me.lblH_AcceptTerminal.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AcceptTerminal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AcceptTerminal.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AcceptTerminal.ForeColor = System.Drawing.Color.White
        Me.lblH_AcceptTerminal.Location = New System.Drawing.Point(552, 42)
        Me.lblH_AcceptTerminal.Name = "lblH_AcceptTerminal"
        Me.lblH_AcceptTerminal.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AcceptTerminal.TabIndex = 14
        Me.lblH_AcceptTerminal.Text = "受付端末"
        Me.lblH_AcceptTerminal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAcceptTerminal
        '
        Me.lblAcceptTerminal.BackColor = System.Drawing.Color.White
        Me.lblAcceptTerminal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAcceptTerminal.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAcceptTerminal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAcceptTerminal.Location = New System.Drawing.Point(641, 42)
        Me.lblAcceptTerminal.Name = "lblAcceptTerminal"
        Me.lblAcceptTerminal.Size = New System.Drawing.Size(150, 26)
        Me.lblAcceptTerminal.TabIndex = 15
        Me.lblAcceptTerminal.Text = ""
        Me.lblAcceptTerminal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPersonInfo
        '
        Me.pnlPersonInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlPersonInfo.Location = New System.Drawing.Point(12, 80)
        Me.pnlPersonInfo.Name = "pnlPersonInfo"
        Me.pnlPersonInfo.Size = New System.Drawing.Size(640, 330)
        Me.pnlPersonInfo.TabIndex = 16
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonName)
        Me.pnlPersonInfo.Controls.Add(Me.txtPersonNameKana)
        Me.pnlPersonInfo.Controls.Add(Me.lblPersonName)
        Me.pnlPersonInfo.Controls.Add(Me.btnSearch)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonBD)
        Me.pnlPersonInfo.Controls.Add(Me.txtPersonBD)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonSex)
        Me.pnlPersonInfo.Controls.Add(Me.lblPersonalSex)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonAge)
        Me.pnlPersonInfo.Controls.Add(Me.lblPersonAge)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_PersonNo)
        Me.pnlPersonInfo.Controls.Add(Me.lblPersonNo)
        Me.pnlPersonInfo.Controls.Add(Me.lblAttention1)
        Me.pnlPersonInfo.Controls.Add(Me.lblAttention2)
        Me.pnlPersonInfo.Controls.Add(Me.chkDecline)
        Me.pnlPersonInfo.Controls.Add(Me.chkRepayment)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_RelationCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblRelationCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblRelation)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_Zip)
        Me.pnlPersonInfo.Controls.Add(Me.lblZip)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_AddressCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddressCode)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_Address)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddress0)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddress1)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_TelNo)
        Me.pnlPersonInfo.Controls.Add(Me.lblTelNo)
        Me.pnlPersonInfo.Controls.Add(Me.lblH_AddItem)
        Me.pnlPersonInfo.Controls.Add(Me.lblAddItem)
        Me.pnlPersonInfo.Controls.Add(Me.cmbAddItem)
        Me.pnlPersonInfo.Controls.Add(Me.pnlRegistrantInfo)
        '
        'lblH_PersonName
        '
        Me.lblH_PersonName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonName.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonName.Location = New System.Drawing.Point(0, 0)
        Me.lblH_PersonName.Name = "lblH_PersonName"
        Me.lblH_PersonName.Size = New System.Drawing.Size(90, 52)
        Me.lblH_PersonName.TabIndex = 17
        Me.lblH_PersonName.Text = "氏名"
        Me.lblH_PersonName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonNameKana
        '
        Me.txtPersonNameKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonNameKana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonNameKana.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonNameKana.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonNameKana.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtPersonNameKana.Location = New System.Drawing.Point(89, 0)
        Me.txtPersonNameKana.MaxLength = 120
        Me.txtPersonNameKana.Name = "txtPersonNameKana"
        Me.txtPersonNameKana.Size = New System.Drawing.Size(451, 22)
        Me.txtPersonNameKana.TabIndex = 18
        Me.txtPersonNameKana.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPersonNameKana.WordWrap = False
        '
        'lblPersonName
        '
        Me.lblPersonName.BackColor = System.Drawing.Color.White
        Me.lblPersonName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonName.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblPersonName.Location = New System.Drawing.Point(89, 22)
        Me.lblPersonName.Name = "lblPersonName"
        Me.lblPersonName.Size = New System.Drawing.Size(451, 30)
        Me.lblPersonName.TabIndex = 19
        Me.lblPersonName.Text = ""
        Me.lblPersonName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.White
        Me.btnSearch.BackgroundImage = My.Resources.Resources.臨時画面検索ボタン
        Me.btnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnSearch.Location = New System.Drawing.Point(548, 0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(92, 52)
        Me.btnSearch.TabIndex = 20
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = False
        Me.btnSearch.Image = My.Resources.Resources.検索ボタン用アイコン
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_PersonBD
        '
        Me.lblH_PersonBD.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonBD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonBD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonBD.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonBD.Location = New System.Drawing.Point(0, 57)
        Me.lblH_PersonBD.Name = "lblH_PersonBD"
        Me.lblH_PersonBD.Size = New System.Drawing.Size(90, 24)
        Me.lblH_PersonBD.TabIndex = 21
        Me.lblH_PersonBD.Text = "生年月日"
        Me.lblH_PersonBD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtPersonBD
        '
        Me.txtPersonBD.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.txtPersonBD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPersonBD.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPersonBD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtPersonBD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPersonBD.Location = New System.Drawing.Point(89, 57)
        Me.txtPersonBD.MaxLength = 20
        Me.txtPersonBD.Name = "txtPersonBD"
        Me.txtPersonBD.Size = New System.Drawing.Size(160, 24)
        Me.txtPersonBD.TabIndex = 22
        Me.txtPersonBD.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtPersonBD.WordWrap = False
        '
        'lblH_PersonSex
        '
        Me.lblH_PersonSex.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonSex.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonSex.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonSex.Location = New System.Drawing.Point(255, 57)
        Me.lblH_PersonSex.Name = "lblH_PersonSex"
        Me.lblH_PersonSex.Size = New System.Drawing.Size(60, 24)
        Me.lblH_PersonSex.TabIndex = 23
        Me.lblH_PersonSex.Text = "性別"
        Me.lblH_PersonSex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonalSex
        '
        Me.lblPersonalSex.BackColor = System.Drawing.Color.White
        Me.lblPersonalSex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonalSex.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonalSex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblPersonalSex.Location = New System.Drawing.Point(314, 57)
        Me.lblPersonalSex.Name = "lblPersonalSex"
        Me.lblPersonalSex.Size = New System.Drawing.Size(50, 24)
        Me.lblPersonalSex.TabIndex = 24
        Me.lblPersonalSex.Text = ""
        Me.lblPersonalSex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_PersonAge
        '
        Me.lblH_PersonAge.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonAge.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonAge.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonAge.Location = New System.Drawing.Point(370, 57)
        Me.lblH_PersonAge.Name = "lblH_PersonAge"
        Me.lblH_PersonAge.Size = New System.Drawing.Size(60, 24)
        Me.lblH_PersonAge.TabIndex = 25
        Me.lblH_PersonAge.Text = "年齢"
        Me.lblH_PersonAge.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonAge
        '
        Me.lblPersonAge.BackColor = System.Drawing.Color.White
        Me.lblPersonAge.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonAge.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonAge.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblPersonAge.Location = New System.Drawing.Point(429, 57)
        Me.lblPersonAge.Name = "lblPersonAge"
        Me.lblPersonAge.Size = New System.Drawing.Size(50, 24)
        Me.lblPersonAge.TabIndex = 26
        Me.lblPersonAge.Text = ""
        Me.lblPersonAge.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblH_PersonNo
        '
        Me.lblH_PersonNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_PersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_PersonNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_PersonNo.ForeColor = System.Drawing.Color.White
        Me.lblH_PersonNo.Location = New System.Drawing.Point(0, 86)
        Me.lblH_PersonNo.Name = "lblH_PersonNo"
        Me.lblH_PersonNo.Size = New System.Drawing.Size(90, 24)
        Me.lblH_PersonNo.TabIndex = 27
        Me.lblH_PersonNo.Text = "個人番号"
        Me.lblH_PersonNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPersonNo
        '
        Me.lblPersonNo.BackColor = System.Drawing.Color.White
        Me.lblPersonNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPersonNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPersonNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblPersonNo.Location = New System.Drawing.Point(89, 86)
        Me.lblPersonNo.Name = "lblPersonNo"
        Me.lblPersonNo.Size = New System.Drawing.Size(120, 24)
        Me.lblPersonNo.TabIndex = 28
        Me.lblPersonNo.Text = ""
        Me.lblPersonNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAttention1
        '
        Me.lblAttention1.BackColor = System.Drawing.Color.Transparent
        Me.lblAttention1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAttention1.ForeColor = System.Drawing.Color.Red
        Me.lblAttention1.Location = New System.Drawing.Point(212, 86)
        Me.lblAttention1.Name = "lblAttention1"
        Me.lblAttention1.Size = New System.Drawing.Size(40, 24)
        Me.lblAttention1.TabIndex = 29
        Me.lblAttention1.Text = "DV"
        Me.lblAttention1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAttention1.Visible = False
        '
        'lblAttention2
        '
        Me.lblAttention2.BackColor = System.Drawing.Color.Transparent
        Me.lblAttention2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAttention2.ForeColor = System.Drawing.Color.Red
        Me.lblAttention2.Location = New System.Drawing.Point(252, 86)
        Me.lblAttention2.Name = "lblAttention2"
        Me.lblAttention2.Size = New System.Drawing.Size(110, 24)
        Me.lblAttention2.TabIndex = 30
        Me.lblAttention2.Text = "成年被後見人"
        Me.lblAttention2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblAttention2.Visible = False
        '
        'chkDecline
        '
        Me.chkDecline.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkDecline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.chkDecline.Location = New System.Drawing.Point(380, 86)
        Me.chkDecline.Name = "chkDecline"
        Me.chkDecline.Size = New System.Drawing.Size(80, 24)
        Me.chkDecline.TabIndex = 31
        Me.chkDecline.Text = "辞退"
        Me.chkDecline.UseVisualStyleBackColor = True
        '
        'chkRepayment
        '
        Me.chkRepayment.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkRepayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.chkRepayment.Location = New System.Drawing.Point(462, 86)
        Me.chkRepayment.Name = "chkRepayment"
        Me.chkRepayment.Size = New System.Drawing.Size(110, 24)
        Me.chkRepayment.TabIndex = 32
        Me.chkRepayment.Text = "返金対象"
        Me.chkRepayment.UseVisualStyleBackColor = True
        '
        'lblH_RelationCode
        '
        Me.lblH_RelationCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_RelationCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_RelationCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_RelationCode.ForeColor = System.Drawing.Color.White
        Me.lblH_RelationCode.Location = New System.Drawing.Point(0, 115)
        Me.lblH_RelationCode.Name = "lblH_RelationCode"
        Me.lblH_RelationCode.Size = New System.Drawing.Size(90, 24)
        Me.lblH_RelationCode.TabIndex = 33
        Me.lblH_RelationCode.Text = "続柄"
        Me.lblH_RelationCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRelationCode
        '
        Me.lblRelationCode.BackColor = System.Drawing.Color.White
        Me.lblRelationCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRelationCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRelationCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblRelationCode.Location = New System.Drawing.Point(89, 115)
        Me.lblRelationCode.Name = "lblRelationCode"
        Me.lblRelationCode.Size = New System.Drawing.Size(40, 24)
        Me.lblRelationCode.TabIndex = 34
        Me.lblRelationCode.Text = ""
        Me.lblRelationCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRelation
        '
        Me.lblRelation.BackColor = System.Drawing.Color.White
        Me.lblRelation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRelation.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRelation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblRelation.Location = New System.Drawing.Point(128, 115)
        Me.lblRelation.Name = "lblRelation"
        Me.lblRelation.Size = New System.Drawing.Size(120, 24)
        Me.lblRelation.TabIndex = 35
        Me.lblRelation.Text = ""
        Me.lblRelation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_Zip
        '
        Me.lblH_Zip.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Zip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Zip.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Zip.ForeColor = System.Drawing.Color.White
        Me.lblH_Zip.Location = New System.Drawing.Point(255, 115)
        Me.lblH_Zip.Name = "lblH_Zip"
        Me.lblH_Zip.Size = New System.Drawing.Size(60, 24)
        Me.lblH_Zip.TabIndex = 36
        Me.lblH_Zip.Text = "〒"
        Me.lblH_Zip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblZip
        '
        Me.lblZip.BackColor = System.Drawing.Color.White
        Me.lblZip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZip.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZip.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblZip.Location = New System.Drawing.Point(314, 115)
        Me.lblZip.Name = "lblZip"
        Me.lblZip.Size = New System.Drawing.Size(90, 24)
        Me.lblZip.TabIndex = 37
        Me.lblZip.Text = ""
        Me.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblH_AddressCode
        '
        Me.lblH_AddressCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AddressCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AddressCode.ForeColor = System.Drawing.Color.White
        Me.lblH_AddressCode.Location = New System.Drawing.Point(410, 115)
        Me.lblH_AddressCode.Name = "lblH_AddressCode"
        Me.lblH_AddressCode.Size = New System.Drawing.Size(70, 24)
        Me.lblH_AddressCode.TabIndex = 38
        Me.lblH_AddressCode.Text = "住所CD"
        Me.lblH_AddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddressCode
        '
        Me.lblAddressCode.BackColor = System.Drawing.Color.White
        Me.lblAddressCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddressCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddressCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAddressCode.Location = New System.Drawing.Point(479, 115)
        Me.lblAddressCode.Name = "lblAddressCode"
        Me.lblAddressCode.Size = New System.Drawing.Size(130, 24)
        Me.lblAddressCode.TabIndex = 39
        Me.lblAddressCode.Text = ""
        Me.lblAddressCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_Address
        '
        Me.lblH_Address.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Address.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Address.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Address.ForeColor = System.Drawing.Color.White
        Me.lblH_Address.Location = New System.Drawing.Point(0, 144)
        Me.lblH_Address.Name = "lblH_Address"
        Me.lblH_Address.Size = New System.Drawing.Size(90, 48)
        Me.lblH_Address.TabIndex = 40
        Me.lblH_Address.Text = "住所"
        Me.lblH_Address.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddress0
        '
        Me.lblAddress0.BackColor = System.Drawing.Color.White
        Me.lblAddress0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddress0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddress0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAddress0.Location = New System.Drawing.Point(89, 144)
        Me.lblAddress0.Name = "lblAddress0"
        Me.lblAddress0.Size = New System.Drawing.Size(520, 24)
        Me.lblAddress0.TabIndex = 41
        Me.lblAddress0.Text = ""
        Me.lblAddress0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAddress1
        '
        Me.lblAddress1.BackColor = System.Drawing.Color.White
        Me.lblAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddress1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddress1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAddress1.Location = New System.Drawing.Point(89, 168)
        Me.lblAddress1.Name = "lblAddress1"
        Me.lblAddress1.Size = New System.Drawing.Size(520, 24)
        Me.lblAddress1.TabIndex = 42
        Me.lblAddress1.Text = ""
        Me.lblAddress1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_TelNo
        '
        Me.lblH_TelNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_TelNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_TelNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_TelNo.ForeColor = System.Drawing.Color.White
        Me.lblH_TelNo.Location = New System.Drawing.Point(0, 197)
        Me.lblH_TelNo.Name = "lblH_TelNo"
        Me.lblH_TelNo.Size = New System.Drawing.Size(90, 24)
        Me.lblH_TelNo.TabIndex = 43
        Me.lblH_TelNo.Text = "電話番号"
        Me.lblH_TelNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTelNo
        '
        Me.lblTelNo.BackColor = System.Drawing.Color.White
        Me.lblTelNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTelNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTelNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblTelNo.Location = New System.Drawing.Point(89, 197)
        Me.lblTelNo.Name = "lblTelNo"
        Me.lblTelNo.Size = New System.Drawing.Size(160, 24)
        Me.lblTelNo.TabIndex = 44
        Me.lblTelNo.Text = ""
        Me.lblTelNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_AddItem
        '
        Me.lblH_AddItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AddItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AddItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AddItem.ForeColor = System.Drawing.Color.White
        Me.lblH_AddItem.Location = New System.Drawing.Point(255, 197)
        Me.lblH_AddItem.Name = "lblH_AddItem"
        Me.lblH_AddItem.Size = New System.Drawing.Size(90, 24)
        Me.lblH_AddItem.TabIndex = 45
        Me.lblH_AddItem.Text = "加算対象"
        Me.lblH_AddItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddItem
        '
        Me.lblAddItem.BackColor = System.Drawing.Color.White
        Me.lblAddItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAddItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAddItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblAddItem.Location = New System.Drawing.Point(344, 197)
        Me.lblAddItem.Name = "lblAddItem"
        Me.lblAddItem.Size = New System.Drawing.Size(265, 24)
        Me.lblAddItem.TabIndex = 46
        Me.lblAddItem.Text = ""
        Me.lblAddItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbAddItem
        '
        Me.cmbAddItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddItem.Font = New System.Drawing.Font("ＭＳ ゴシック", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbAddItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbAddItem.FormattingEnabled = True
        Me.cmbAddItem.Location = New System.Drawing.Point(345, 199)
        Me.cmbAddItem.Name = "cmbAddItem"
        Me.cmbAddItem.Size = New System.Drawing.Size(262, 20)
        Me.cmbAddItem.TabIndex = 47
        Me.cmbAddItem.Visible = False
        '
        'pnlRegistrantInfo
        '
        Me.pnlRegistrantInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlRegistrantInfo.Location = New System.Drawing.Point(0, 226)
        Me.pnlRegistrantInfo.Name = "pnlRegistrantInfo"
        Me.pnlRegistrantInfo.Size = New System.Drawing.Size(640, 100)
        Me.pnlRegistrantInfo.TabIndex = 48
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_RegistrantDate)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblRegistrantDate)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_DeleteDate)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblDeleteDate)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_Delete)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblDeleteCode)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblDelete)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblH_MoveAddress)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblMoveAddress0)
        Me.pnlRegistrantInfo.Controls.Add(Me.lblMoveAddress1)
        '
        'lblH_RegistrantDate
        '
        Me.lblH_RegistrantDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_RegistrantDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_RegistrantDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_RegistrantDate.ForeColor = System.Drawing.Color.White
        Me.lblH_RegistrantDate.Location = New System.Drawing.Point(0, 0)
        Me.lblH_RegistrantDate.Name = "lblH_RegistrantDate"
        Me.lblH_RegistrantDate.Size = New System.Drawing.Size(90, 24)
        Me.lblH_RegistrantDate.TabIndex = 49
        Me.lblH_RegistrantDate.Text = "住民日"
        Me.lblH_RegistrantDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRegistrantDate
        '
        Me.lblRegistrantDate.BackColor = System.Drawing.Color.White
        Me.lblRegistrantDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRegistrantDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRegistrantDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblRegistrantDate.Location = New System.Drawing.Point(89, 0)
        Me.lblRegistrantDate.Name = "lblRegistrantDate"
        Me.lblRegistrantDate.Size = New System.Drawing.Size(160, 24)
        Me.lblRegistrantDate.TabIndex = 50
        Me.lblRegistrantDate.Text = ""
        Me.lblRegistrantDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_DeleteDate
        '
        Me.lblH_DeleteDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_DeleteDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_DeleteDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_DeleteDate.ForeColor = System.Drawing.Color.White
        Me.lblH_DeleteDate.Location = New System.Drawing.Point(0, 26)
        Me.lblH_DeleteDate.Name = "lblH_DeleteDate"
        Me.lblH_DeleteDate.Size = New System.Drawing.Size(90, 24)
        Me.lblH_DeleteDate.TabIndex = 51
        Me.lblH_DeleteDate.Text = "消除日"
        Me.lblH_DeleteDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDeleteDate
        '
        Me.lblDeleteDate.BackColor = System.Drawing.Color.White
        Me.lblDeleteDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeleteDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDeleteDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblDeleteDate.Location = New System.Drawing.Point(89, 26)
        Me.lblDeleteDate.Name = "lblDeleteDate"
        Me.lblDeleteDate.Size = New System.Drawing.Size(160, 24)
        Me.lblDeleteDate.TabIndex = 52
        Me.lblDeleteDate.Text = ""
        Me.lblDeleteDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_Delete
        '
        Me.lblH_Delete.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Delete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Delete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Delete.ForeColor = System.Drawing.Color.White
        Me.lblH_Delete.Location = New System.Drawing.Point(255, 26)
        Me.lblH_Delete.Name = "lblH_Delete"
        Me.lblH_Delete.Size = New System.Drawing.Size(90, 24)
        Me.lblH_Delete.TabIndex = 53
        Me.lblH_Delete.Text = "消除事由"
        Me.lblH_Delete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDeleteCode
        '
        Me.lblDeleteCode.BackColor = System.Drawing.Color.White
        Me.lblDeleteCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDeleteCode.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDeleteCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblDeleteCode.Location = New System.Drawing.Point(344, 26)
        Me.lblDeleteCode.Name = "lblDeleteCode"
        Me.lblDeleteCode.Size = New System.Drawing.Size(50, 24)
        Me.lblDeleteCode.TabIndex = 54
        Me.lblDeleteCode.Text = ""
        Me.lblDeleteCode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDelete
        '
        Me.lblDelete.BackColor = System.Drawing.Color.White
        Me.lblDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDelete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDelete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblDelete.Location = New System.Drawing.Point(393, 26)
        Me.lblDelete.Name = "lblDelete"
        Me.lblDelete.Size = New System.Drawing.Size(216, 24)
        Me.lblDelete.TabIndex = 55
        Me.lblDelete.Text = ""
        Me.lblDelete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_MoveAddress
        '
        Me.lblH_MoveAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_MoveAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_MoveAddress.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_MoveAddress.ForeColor = System.Drawing.Color.White
        Me.lblH_MoveAddress.Location = New System.Drawing.Point(0, 52)
        Me.lblH_MoveAddress.Name = "lblH_MoveAddress"
        Me.lblH_MoveAddress.Size = New System.Drawing.Size(90, 46)
        Me.lblH_MoveAddress.TabIndex = 56
        Me.lblH_MoveAddress.Text = "転出先" & Global.Microsoft.VisualBasic.ChrW(10) & "(送付先)"
        Me.lblH_MoveAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMoveAddress0
        '
        Me.lblMoveAddress0.BackColor = System.Drawing.Color.White
        Me.lblMoveAddress0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoveAddress0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveAddress0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblMoveAddress0.Location = New System.Drawing.Point(89, 52)
        Me.lblMoveAddress0.Name = "lblMoveAddress0"
        Me.lblMoveAddress0.Size = New System.Drawing.Size(520, 23)
        Me.lblMoveAddress0.TabIndex = 57
        Me.lblMoveAddress0.Text = ""
        Me.lblMoveAddress0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMoveAddress1
        '
        Me.lblMoveAddress1.BackColor = System.Drawing.Color.White
        Me.lblMoveAddress1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMoveAddress1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMoveAddress1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblMoveAddress1.Location = New System.Drawing.Point(89, 75)
        Me.lblMoveAddress1.Name = "lblMoveAddress1"
        Me.lblMoveAddress1.Size = New System.Drawing.Size(520, 23)
        Me.lblMoveAddress1.TabIndex = 58
        Me.lblMoveAddress1.Text = ""
        Me.lblMoveAddress1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFamilyInfo
        '
        Me.pnlFamilyInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlFamilyInfo.Location = New System.Drawing.Point(12, 414)
        Me.pnlFamilyInfo.Name = "pnlFamilyInfo"
        Me.pnlFamilyInfo.Size = New System.Drawing.Size(640, 222)
        Me.pnlFamilyInfo.TabIndex = 59
        Me.pnlFamilyInfo.Controls.Add(Me.lblH_FamilyInfo)
        Me.pnlFamilyInfo.Controls.Add(Me.btnFamilyInfoWide)
        Me.pnlFamilyInfo.Controls.Add(Me.btnFamilyInfoNarrow)
        Me.pnlFamilyInfo.Controls.Add(Me.dgvFamilyInfo)
        '
        'lblH_FamilyInfo
        '
        Me.lblH_FamilyInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_FamilyInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_FamilyInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_FamilyInfo.ForeColor = System.Drawing.Color.White
        Me.lblH_FamilyInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblH_FamilyInfo.Name = "lblH_FamilyInfo"
        Me.lblH_FamilyInfo.Size = New System.Drawing.Size(200, 24)
        Me.lblH_FamilyInfo.TabIndex = 60
        Me.lblH_FamilyInfo.Text = "世帯員"
        Me.lblH_FamilyInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFamilyInfoWide
        '
        Me.btnFamilyInfoWide.BackColor = System.Drawing.Color.White
        Me.btnFamilyInfoWide.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnFamilyInfoWide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFamilyInfoWide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFamilyInfoWide.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFamilyInfoWide.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFamilyInfoWide.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnFamilyInfoWide.Location = New System.Drawing.Point(540, 0)
        Me.btnFamilyInfoWide.Name = "btnFamilyInfoWide"
        Me.btnFamilyInfoWide.Size = New System.Drawing.Size(100, 24)
        Me.btnFamilyInfoWide.TabIndex = 61
        Me.btnFamilyInfoWide.Text = "▲ 拡大"
        Me.btnFamilyInfoWide.UseVisualStyleBackColor = False
        '
        'btnFamilyInfoNarrow
        '
        Me.btnFamilyInfoNarrow.BackColor = System.Drawing.Color.White
        Me.btnFamilyInfoNarrow.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnFamilyInfoNarrow.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnFamilyInfoNarrow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFamilyInfoNarrow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFamilyInfoNarrow.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFamilyInfoNarrow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnFamilyInfoNarrow.Location = New System.Drawing.Point(540, 0)
        Me.btnFamilyInfoNarrow.Name = "btnFamilyInfoNarrow"
        Me.btnFamilyInfoNarrow.Size = New System.Drawing.Size(100, 24)
        Me.btnFamilyInfoNarrow.TabIndex = 62
        Me.btnFamilyInfoNarrow.Text = "▼ 縮小"
        Me.btnFamilyInfoNarrow.UseVisualStyleBackColor = False
        '
        'dgvFamilyInfo
        '
        Me.dgvFamilyInfo.AllowUserToAddRows = False
        Me.dgvFamilyInfo.AllowUserToDeleteRows = False
        Me.dgvFamilyInfo.AllowUserToResizeRows = False
        Me.dgvFamilyInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvFamilyInfo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        Me.dgvFamilyInfo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFamilyInfo.ColumnHeadersHeight = 26
        Me.dgvFamilyInfo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvFamilyInfo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col状況, Me.col漢字氏名, Me.col続柄, Me.col性別, Me.col年齢, Me.col生年月日, Me.col給付額, Me.col個人番号, Me.col消除事由, Me.colカナ氏名})
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(174, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(169, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.dgvFamilyInfo.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvFamilyInfo.EnableHeadersVisualStyles = False
        Me.dgvFamilyInfo.GridColor = System.Drawing.Color.Gray
        Me.dgvFamilyInfo.Location = New System.Drawing.Point(0, 26)
        Me.dgvFamilyInfo.MultiSelect = False
        Me.dgvFamilyInfo.Name = "dgvFamilyInfo"
        Me.dgvFamilyInfo.ReadOnly = True
        Me.dgvFamilyInfo.RowHeadersVisible = False
        Me.dgvFamilyInfo.RowTemplate.Height = 26
        Me.dgvFamilyInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvFamilyInfo.Size = New System.Drawing.Size(640, 196)
        Me.dgvFamilyInfo.TabIndex = 192
        '
        'col状況
        '
        Me.col状況.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.col状況.HeaderText = ""
        Me.col状況.Name = "col状況"
        Me.col状況.ReadOnly = True
        Me.col状況.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col状況.Width = 40
        '
        'col漢字氏名
        '
        Me.col漢字氏名.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.col漢字氏名.HeaderText = "漢字氏名"
        Me.col漢字氏名.Name = "col漢字氏名"
        Me.col漢字氏名.ReadOnly = True
        Me.col漢字氏名.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col漢字氏名.Width = 140
        '
        'col続柄
        '
        Me.col続柄.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.col続柄.HeaderText = "続柄"
        Me.col続柄.Name = "col続柄"
        Me.col続柄.ReadOnly = True
        Me.col続柄.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col続柄.Width = 60
        '
        'col性別
        '
        Me.col性別.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.col性別.HeaderText = "性別"
        Me.col性別.Name = "col性別"
        Me.col性別.ReadOnly = True
        Me.col性別.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col性別.Width = 40
        '
        'col年齢
        '
        Me.col年齢.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.col年齢.HeaderText = "年齢"
        Me.col年齢.Name = "col年齢"
        Me.col年齢.ReadOnly = True
        Me.col年齢.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col年齢.Width = 40
        '
        'col生年月日
        '
        Me.col生年月日.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.col生年月日.HeaderText = "生年月日"
        Me.col生年月日.Name = "col生年月日"
        Me.col生年月日.ReadOnly = True
        Me.col生年月日.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col生年月日.Width = 80
        '
        'col給付額
        '
        Me.col給付額.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.col給付額.HeaderText = "給付額"
        Me.col給付額.Name = "col給付額"
        Me.col給付額.ReadOnly = True
        Me.col給付額.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col給付額.Width = 70
        '
        'col個人番号
        '
        Me.col個人番号.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.col個人番号.HeaderText = "個人番号"
        Me.col個人番号.Name = "col個人番号"
        Me.col個人番号.ReadOnly = True
        Me.col個人番号.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col個人番号.Width = 110
        '
        'col消除事由
        '
        Me.col消除事由.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.col消除事由.HeaderText = "消除事由"
        Me.col消除事由.Name = "col消除事由"
        Me.col消除事由.ReadOnly = True
        Me.col消除事由.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.col消除事由.Width = 55
        '
        'colカナ氏名
        '
        Me.colカナ氏名.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.colカナ氏名.HeaderText = "カナ氏名"
        Me.colカナ氏名.Name = "colカナ氏名"
        Me.colカナ氏名.ReadOnly = True
        Me.colカナ氏名.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colカナ氏名.Width = 150
        Me.colカナ氏名.Visible = False
        '
        'pnlBankInfo
        '
        Me.pnlBankInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlBankInfo.Location = New System.Drawing.Point(662, 80)
        Me.pnlBankInfo.Name = "pnlBankInfo"
        Me.pnlBankInfo.Size = New System.Drawing.Size(330, 210)
        Me.pnlBankInfo.TabIndex = 63
        Me.pnlBankInfo.Controls.Add(Me.rdoSupplyWayBank)
        Me.pnlBankInfo.Controls.Add(Me.rdoSupplyWayPostOffice)
        Me.pnlBankInfo.Controls.Add(Me.rdoSupplyWayCash)
        Me.pnlBankInfo.Controls.Add(Me.pnlBank)
        Me.pnlBankInfo.Controls.Add(Me.pnlPostOffice)
        Me.pnlBankInfo.Controls.Add(Me.pnlCash)
        '
        'rdoSupplyWayBank
        '
        Me.rdoSupplyWayBank.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoSupplyWayBank.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.rdoSupplyWayBank.Location = New System.Drawing.Point(0, 0)
        Me.rdoSupplyWayBank.Name = "rdoSupplyWayBank"
        Me.rdoSupplyWayBank.Size = New System.Drawing.Size(108, 32)
        Me.rdoSupplyWayBank.TabIndex = 64
        Me.rdoSupplyWayBank.Text = "銀行振込"
        Me.rdoSupplyWayBank.UseVisualStyleBackColor = True
        '
        'rdoSupplyWayPostOffice
        '
        Me.rdoSupplyWayPostOffice.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoSupplyWayPostOffice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.rdoSupplyWayPostOffice.Location = New System.Drawing.Point(111, 0)
        Me.rdoSupplyWayPostOffice.Name = "rdoSupplyWayPostOffice"
        Me.rdoSupplyWayPostOffice.Size = New System.Drawing.Size(108, 32)
        Me.rdoSupplyWayPostOffice.TabIndex = 65
        Me.rdoSupplyWayPostOffice.Text = "ゆうちょ"
        Me.rdoSupplyWayPostOffice.UseVisualStyleBackColor = True
        '
        'rdoSupplyWayCash
        '
        Me.rdoSupplyWayCash.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoSupplyWayCash.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.rdoSupplyWayCash.Location = New System.Drawing.Point(222, 0)
        Me.rdoSupplyWayCash.Name = "rdoSupplyWayCash"
        Me.rdoSupplyWayCash.Size = New System.Drawing.Size(108, 32)
        Me.rdoSupplyWayCash.TabIndex = 66
        Me.rdoSupplyWayCash.Text = "現金"
        Me.rdoSupplyWayCash.UseVisualStyleBackColor = True
        '
        'pnlBank
        '
        Me.pnlBank.BackColor = System.Drawing.Color.Transparent
        Me.pnlBank.Location = New System.Drawing.Point(0, 36)
        Me.pnlBank.Name = "pnlBank"
        Me.pnlBank.Size = New System.Drawing.Size(330, 170)
        Me.pnlBank.TabIndex = 67
        Me.pnlBank.Controls.Add(Me.lblH_BankItem)
        Me.pnlBank.Controls.Add(Me.rdoBankItem0)
        Me.pnlBank.Controls.Add(Me.rdoBankItem1)
        Me.pnlBank.Controls.Add(Me.rdoBankItem4)
        Me.pnlBank.Controls.Add(Me.lblH_BankName)
        Me.pnlBank.Controls.Add(Me.txtBankNameNo)
        Me.pnlBank.Controls.Add(Me.lblBankName)
        Me.pnlBank.Controls.Add(Me.lblH_BranchName)
        Me.pnlBank.Controls.Add(Me.txtBranchNameNo)
        Me.pnlBank.Controls.Add(Me.lblBranchName)
        Me.pnlBank.Controls.Add(Me.lblH_AccountNo)
        Me.pnlBank.Controls.Add(Me.txtAccountNo)
        Me.pnlBank.Controls.Add(Me.lblH_AccountName)
        Me.pnlBank.Controls.Add(Me.txtAccountName)
        '
        'lblH_BankItem
        '
        Me.lblH_BankItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BankItem.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BankItem.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BankItem.ForeColor = System.Drawing.Color.White
        Me.lblH_BankItem.Location = New System.Drawing.Point(0, 0)
        Me.lblH_BankItem.Name = "lblH_BankItem"
        Me.lblH_BankItem.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BankItem.TabIndex = 68
        Me.lblH_BankItem.Text = "預金種目"
        Me.lblH_BankItem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rdoBankItem0
        '
        Me.rdoBankItem0.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoBankItem0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.rdoBankItem0.Location = New System.Drawing.Point(95, 0)
        Me.rdoBankItem0.Name = "rdoBankItem0"
        Me.rdoBankItem0.Size = New System.Drawing.Size(75, 26)
        Me.rdoBankItem0.TabIndex = 69
        Me.rdoBankItem0.Text = "普通"
        Me.rdoBankItem0.UseVisualStyleBackColor = True
        Me.rdoBankItem0.Tag = "1"
        '
        'rdoBankItem1
        '
        Me.rdoBankItem1.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoBankItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.rdoBankItem1.Location = New System.Drawing.Point(170, 0)
        Me.rdoBankItem1.Name = "rdoBankItem1"
        Me.rdoBankItem1.Size = New System.Drawing.Size(75, 26)
        Me.rdoBankItem1.TabIndex = 70
        Me.rdoBankItem1.Text = "当座"
        Me.rdoBankItem1.UseVisualStyleBackColor = True
        Me.rdoBankItem1.Tag = "2"
        '
        'rdoBankItem4
        '
        Me.rdoBankItem4.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoBankItem4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.rdoBankItem4.Location = New System.Drawing.Point(245, 0)
        Me.rdoBankItem4.Name = "rdoBankItem4"
        Me.rdoBankItem4.Size = New System.Drawing.Size(75, 26)
        Me.rdoBankItem4.TabIndex = 71
        Me.rdoBankItem4.Text = "貯蓄"
        Me.rdoBankItem4.UseVisualStyleBackColor = True
        Me.rdoBankItem4.Tag = "4"
        '
        'lblH_BankName
        '
        Me.lblH_BankName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BankName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BankName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BankName.ForeColor = System.Drawing.Color.White
        Me.lblH_BankName.Location = New System.Drawing.Point(0, 30)
        Me.lblH_BankName.Name = "lblH_BankName"
        Me.lblH_BankName.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BankName.TabIndex = 72
        Me.lblH_BankName.Text = "金融機関"
        Me.lblH_BankName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBankNameNo
        '
        Me.txtBankNameNo.BackColor = System.Drawing.Color.White
        Me.txtBankNameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBankNameNo.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBankNameNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBankNameNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBankNameNo.Location = New System.Drawing.Point(89, 30)
        Me.txtBankNameNo.MaxLength = 4
        Me.txtBankNameNo.Name = "txtBankNameNo"
        Me.txtBankNameNo.Size = New System.Drawing.Size(56, 26)
        Me.txtBankNameNo.TabIndex = 73
        Me.txtBankNameNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBankNameNo.WordWrap = False
        '
        'lblBankName
        '
        Me.lblBankName.BackColor = System.Drawing.Color.White
        Me.lblBankName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBankName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBankName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBankName.Location = New System.Drawing.Point(144, 30)
        Me.lblBankName.Name = "lblBankName"
        Me.lblBankName.Size = New System.Drawing.Size(186, 26)
        Me.lblBankName.TabIndex = 74
        Me.lblBankName.Text = ""
        Me.lblBankName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_BranchName
        '
        Me.lblH_BranchName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BranchName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BranchName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BranchName.ForeColor = System.Drawing.Color.White
        Me.lblH_BranchName.Location = New System.Drawing.Point(0, 60)
        Me.lblH_BranchName.Name = "lblH_BranchName"
        Me.lblH_BranchName.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BranchName.TabIndex = 75
        Me.lblH_BranchName.Text = "支店"
        Me.lblH_BranchName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBranchNameNo
        '
        Me.txtBranchNameNo.BackColor = System.Drawing.Color.White
        Me.txtBranchNameNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBranchNameNo.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBranchNameNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBranchNameNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBranchNameNo.Location = New System.Drawing.Point(89, 60)
        Me.txtBranchNameNo.MaxLength = 3
        Me.txtBranchNameNo.Name = "txtBranchNameNo"
        Me.txtBranchNameNo.Size = New System.Drawing.Size(56, 26)
        Me.txtBranchNameNo.TabIndex = 76
        Me.txtBranchNameNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBranchNameNo.WordWrap = False
        '
        'lblBranchName
        '
        Me.lblBranchName.BackColor = System.Drawing.Color.White
        Me.lblBranchName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBranchName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBranchName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblBranchName.Location = New System.Drawing.Point(144, 60)
        Me.lblBranchName.Name = "lblBranchName"
        Me.lblBranchName.Size = New System.Drawing.Size(186, 26)
        Me.lblBranchName.TabIndex = 77
        Me.lblBranchName.Text = ""
        Me.lblBranchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_AccountNo
        '
        Me.lblH_AccountNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AccountNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AccountNo.ForeColor = System.Drawing.Color.White
        Me.lblH_AccountNo.Location = New System.Drawing.Point(0, 90)
        Me.lblH_AccountNo.Name = "lblH_AccountNo"
        Me.lblH_AccountNo.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AccountNo.TabIndex = 78
        Me.lblH_AccountNo.Text = "口座番号"
        Me.lblH_AccountNo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAccountNo
        '
        Me.txtAccountNo.BackColor = System.Drawing.Color.White
        Me.txtAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountNo.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAccountNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAccountNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtAccountNo.Location = New System.Drawing.Point(89, 90)
        Me.txtAccountNo.MaxLength = 7
        Me.txtAccountNo.Name = "txtAccountNo"
        Me.txtAccountNo.Size = New System.Drawing.Size(100, 26)
        Me.txtAccountNo.TabIndex = 79
        Me.txtAccountNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAccountNo.WordWrap = False
        '
        'lblH_AccountName
        '
        Me.lblH_AccountName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_AccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_AccountName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_AccountName.ForeColor = System.Drawing.Color.White
        Me.lblH_AccountName.Location = New System.Drawing.Point(0, 120)
        Me.lblH_AccountName.Name = "lblH_AccountName"
        Me.lblH_AccountName.Size = New System.Drawing.Size(90, 26)
        Me.lblH_AccountName.TabIndex = 80
        Me.lblH_AccountName.Text = "口座名義"
        Me.lblH_AccountName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAccountName
        '
        Me.txtAccountName.BackColor = System.Drawing.Color.White
        Me.txtAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccountName.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAccountName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtAccountName.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtAccountName.Location = New System.Drawing.Point(89, 120)
        Me.txtAccountName.MaxLength = 60
        Me.txtAccountName.Name = "txtAccountName"
        Me.txtAccountName.Size = New System.Drawing.Size(241, 26)
        Me.txtAccountName.TabIndex = 81
        Me.txtAccountName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtAccountName.WordWrap = False
        '
        'pnlPostOffice
        '
        Me.pnlPostOffice.BackColor = System.Drawing.Color.Transparent
        Me.pnlPostOffice.Location = New System.Drawing.Point(0, 36)
        Me.pnlPostOffice.Name = "pnlPostOffice"
        Me.pnlPostOffice.Size = New System.Drawing.Size(330, 170)
        Me.pnlPostOffice.TabIndex = 82
        Me.pnlPostOffice.Controls.Add(Me.lblH_BookNo0)
        Me.pnlPostOffice.Controls.Add(Me.txtBookNo0)
        Me.pnlPostOffice.Controls.Add(Me.lblH_BookNo1)
        Me.pnlPostOffice.Controls.Add(Me.txtBookNo1)
        Me.pnlPostOffice.Controls.Add(Me.lblH_BookAccountName)
        Me.pnlPostOffice.Controls.Add(Me.txtBookAccountName)
        '
        'lblH_BookNo0
        '
        Me.lblH_BookNo0.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BookNo0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BookNo0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BookNo0.ForeColor = System.Drawing.Color.White
        Me.lblH_BookNo0.Location = New System.Drawing.Point(0, 0)
        Me.lblH_BookNo0.Name = "lblH_BookNo0"
        Me.lblH_BookNo0.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BookNo0.TabIndex = 83
        Me.lblH_BookNo0.Text = "通帳記号"
        Me.lblH_BookNo0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBookNo0
        '
        Me.txtBookNo0.BackColor = System.Drawing.Color.White
        Me.txtBookNo0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBookNo0.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBookNo0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBookNo0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBookNo0.Location = New System.Drawing.Point(89, 0)
        Me.txtBookNo0.MaxLength = 5
        Me.txtBookNo0.Name = "txtBookNo0"
        Me.txtBookNo0.Size = New System.Drawing.Size(80, 26)
        Me.txtBookNo0.TabIndex = 84
        Me.txtBookNo0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBookNo0.WordWrap = False
        '
        'lblH_BookNo1
        '
        Me.lblH_BookNo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BookNo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BookNo1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BookNo1.ForeColor = System.Drawing.Color.White
        Me.lblH_BookNo1.Location = New System.Drawing.Point(0, 30)
        Me.lblH_BookNo1.Name = "lblH_BookNo1"
        Me.lblH_BookNo1.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BookNo1.TabIndex = 85
        Me.lblH_BookNo1.Text = "通帳番号"
        Me.lblH_BookNo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBookNo1
        '
        Me.txtBookNo1.BackColor = System.Drawing.Color.White
        Me.txtBookNo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBookNo1.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBookNo1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBookNo1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBookNo1.Location = New System.Drawing.Point(89, 30)
        Me.txtBookNo1.MaxLength = 8
        Me.txtBookNo1.Name = "txtBookNo1"
        Me.txtBookNo1.Size = New System.Drawing.Size(100, 26)
        Me.txtBookNo1.TabIndex = 86
        Me.txtBookNo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtBookNo1.WordWrap = False
        '
        'lblH_BookAccountName
        '
        Me.lblH_BookAccountName.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_BookAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_BookAccountName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_BookAccountName.ForeColor = System.Drawing.Color.White
        Me.lblH_BookAccountName.Location = New System.Drawing.Point(0, 60)
        Me.lblH_BookAccountName.Name = "lblH_BookAccountName"
        Me.lblH_BookAccountName.Size = New System.Drawing.Size(90, 26)
        Me.lblH_BookAccountName.TabIndex = 87
        Me.lblH_BookAccountName.Text = "口座名義"
        Me.lblH_BookAccountName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtBookAccountName
        '
        Me.txtBookAccountName.BackColor = System.Drawing.Color.White
        Me.txtBookAccountName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBookAccountName.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBookAccountName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.txtBookAccountName.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.txtBookAccountName.Location = New System.Drawing.Point(89, 60)
        Me.txtBookAccountName.MaxLength = 60
        Me.txtBookAccountName.Name = "txtBookAccountName"
        Me.txtBookAccountName.Size = New System.Drawing.Size(241, 26)
        Me.txtBookAccountName.TabIndex = 88
        Me.txtBookAccountName.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtBookAccountName.WordWrap = False
        '
        'pnlCash
        '
        Me.pnlCash.BackColor = System.Drawing.Color.Transparent
        Me.pnlCash.Location = New System.Drawing.Point(0, 36)
        Me.pnlCash.Name = "pnlCash"
        Me.pnlCash.Size = New System.Drawing.Size(330, 170)
        Me.pnlCash.TabIndex = 89
        Me.pnlCash.Controls.Add(Me.lblH_Cash)
        '
        'lblH_Cash
        '
        Me.lblH_Cash.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Cash.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Cash.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblH_Cash.Location = New System.Drawing.Point(0, 0)
        Me.lblH_Cash.Name = "lblH_Cash"
        Me.lblH_Cash.Size = New System.Drawing.Size(330, 30)
        Me.lblH_Cash.TabIndex = 90
        Me.lblH_Cash.Text = "現金で支給します。"
        Me.lblH_Cash.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlReason
        '
        Me.pnlReason.BackColor = System.Drawing.Color.Transparent
        Me.pnlReason.Location = New System.Drawing.Point(662, 294)
        Me.pnlReason.Name = "pnlReason"
        Me.pnlReason.Size = New System.Drawing.Size(330, 28)
        Me.pnlReason.TabIndex = 91
        Me.pnlReason.Visible = False
        Me.pnlReason.Controls.Add(Me.lblH_Reason)
        Me.pnlReason.Controls.Add(Me.cmbReason)
        '
        'lblH_Reason
        '
        Me.lblH_Reason.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Reason.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Reason.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Reason.ForeColor = System.Drawing.Color.White
        Me.lblH_Reason.Location = New System.Drawing.Point(0, 0)
        Me.lblH_Reason.Name = "lblH_Reason"
        Me.lblH_Reason.Size = New System.Drawing.Size(100, 26)
        Me.lblH_Reason.TabIndex = 92
        Me.lblH_Reason.Text = "理由"
        Me.lblH_Reason.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbReason
        '
        Me.cmbReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReason.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbReason.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbReason.FormattingEnabled = True
        Me.cmbReason.Location = New System.Drawing.Point(103, 2)
        Me.cmbReason.Name = "cmbReason"
        Me.cmbReason.Size = New System.Drawing.Size(227, 23)
        Me.cmbReason.TabIndex = 93
        '
        'pnlAgain
        '
        Me.pnlAgain.BackColor = System.Drawing.Color.Transparent
        Me.pnlAgain.Location = New System.Drawing.Point(662, 326)
        Me.pnlAgain.Name = "pnlAgain"
        Me.pnlAgain.Size = New System.Drawing.Size(330, 28)
        Me.pnlAgain.TabIndex = 94
        Me.pnlAgain.Visible = False
        Me.pnlAgain.Controls.Add(Me.lblH_Again)
        Me.pnlAgain.Controls.Add(Me.cmbAgain)
        '
        'lblH_Again
        '
        Me.lblH_Again.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_Again.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_Again.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Again.ForeColor = System.Drawing.Color.White
        Me.lblH_Again.Location = New System.Drawing.Point(0, 0)
        Me.lblH_Again.Name = "lblH_Again"
        Me.lblH_Again.Size = New System.Drawing.Size(100, 26)
        Me.lblH_Again.TabIndex = 95
        Me.lblH_Again.Text = "組戻し理由"
        Me.lblH_Again.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbAgain
        '
        Me.cmbAgain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAgain.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbAgain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.cmbAgain.FormattingEnabled = True
        Me.cmbAgain.Location = New System.Drawing.Point(103, 2)
        Me.cmbAgain.Name = "cmbAgain"
        Me.cmbAgain.Size = New System.Drawing.Size(227, 23)
        Me.cmbAgain.TabIndex = 96
        '
        'pnlFamilyStateInfo
        '
        Me.pnlFamilyStateInfo.BackColor = System.Drawing.Color.Transparent
        Me.pnlFamilyStateInfo.Location = New System.Drawing.Point(662, 358)
        Me.pnlFamilyStateInfo.Name = "pnlFamilyStateInfo"
        Me.pnlFamilyStateInfo.Size = New System.Drawing.Size(330, 28)
        Me.pnlFamilyStateInfo.TabIndex = 97
        Me.pnlFamilyStateInfo.Controls.Add(Me.chkNotReach)
        Me.pnlFamilyStateInfo.Controls.Add(Me.lblH_ReprintCount)
        Me.pnlFamilyStateInfo.Controls.Add(Me.lblReprintCount)
        '
        'chkNotReach
        '
        Me.chkNotReach.Font = New System.Drawing.Font("MS UI Gothic", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkNotReach.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.chkNotReach.Location = New System.Drawing.Point(0, 2)
        Me.chkNotReach.Name = "chkNotReach"
        Me.chkNotReach.Size = New System.Drawing.Size(190, 24)
        Me.chkNotReach.TabIndex = 98
        Me.chkNotReach.Text = "申請勧奨通知不達"
        Me.chkNotReach.UseVisualStyleBackColor = True
        Me.chkNotReach.Visible = False
        '
        'lblH_ReprintCount
        '
        Me.lblH_ReprintCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ReprintCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ReprintCount.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ReprintCount.ForeColor = System.Drawing.Color.White
        Me.lblH_ReprintCount.Location = New System.Drawing.Point(200, 1)
        Me.lblH_ReprintCount.Name = "lblH_ReprintCount"
        Me.lblH_ReprintCount.Size = New System.Drawing.Size(80, 26)
        Me.lblH_ReprintCount.TabIndex = 99
        Me.lblH_ReprintCount.Text = "再発行"
        Me.lblH_ReprintCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReprintCount
        '
        Me.lblReprintCount.BackColor = System.Drawing.Color.White
        Me.lblReprintCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReprintCount.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReprintCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblReprintCount.Location = New System.Drawing.Point(279, 1)
        Me.lblReprintCount.Name = "lblReprintCount"
        Me.lblReprintCount.Size = New System.Drawing.Size(51, 26)
        Me.lblReprintCount.TabIndex = 100
        Me.lblReprintCount.Text = ""
        Me.lblReprintCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tabProgressInfo
        '
        Me.tabProgressInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabProgressInfo.Location = New System.Drawing.Point(662, 392)
        Me.tabProgressInfo.Name = "tabProgressInfo"
        Me.tabProgressInfo.SelectedIndex = 0
        Me.tabProgressInfo.Size = New System.Drawing.Size(330, 198)
        Me.tabProgressInfo.TabIndex = 101
        Me.tabProgressInfo.Controls.Add(Me.tbpProgressShow)
        Me.tabProgressInfo.Controls.Add(Me.tbpProgressShowRepayment)
        Me.tabProgressInfo.Controls.Add(Me.tbpProgressDate)
        '
        'tbpProgressShow
        '
        Me.tbpProgressShow.BackColor = System.Drawing.Color.White
        Me.tbpProgressShow.Location = New System.Drawing.Point(4, 25)
        Me.tbpProgressShow.Name = "tbpProgressShow"
        Me.tbpProgressShow.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpProgressShow.Size = New System.Drawing.Size(322, 169)
        Me.tbpProgressShow.TabIndex = 102
        Me.tbpProgressShow.Text = "進捗状況"
        Me.tbpProgressShow.AutoScroll = False
        Me.tbpProgressShow.Controls.Add(Me.lblProgressPost)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressAccept)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressExamine)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressPreparePay)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressComplete)
        Me.tbpProgressShow.Controls.Add(Me.lblA_Progress0)
        Me.tbpProgressShow.Controls.Add(Me.lblA_Progress1)
        Me.tbpProgressShow.Controls.Add(Me.lblA_Progress2)
        Me.tbpProgressShow.Controls.Add(Me.lblA_Progress3)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressReturn)
        Me.tbpProgressShow.Controls.Add(Me.lblA_Progress0Er)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressExamineNG)
        Me.tbpProgressShow.Controls.Add(Me.lblA_Progress2Er)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressPayNG)
        Me.tbpProgressShow.Controls.Add(Me.lblA_Progress3Er)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressDecline)
        Me.tbpProgressShow.Controls.Add(Me.lblProgressRepayment)
        '
        'tbpProgressShowRepayment
        '
        Me.tbpProgressShowRepayment.BackColor = System.Drawing.Color.White
        Me.tbpProgressShowRepayment.Location = New System.Drawing.Point(4, 25)
        Me.tbpProgressShowRepayment.Name = "tbpProgressShowRepayment"
        Me.tbpProgressShowRepayment.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpProgressShowRepayment.Size = New System.Drawing.Size(322, 169)
        Me.tbpProgressShowRepayment.TabIndex = 103
        Me.tbpProgressShowRepayment.Text = "返金状況"
        Me.tbpProgressShowRepayment.AutoScroll = False
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressRepaymentTarget)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressRegRepaymentBankInfo)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressCreateRepaymentData)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressRepaymentFix)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment0)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment1)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment2)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblA_ProgressRepayment3)
        Me.tbpProgressShowRepayment.Controls.Add(Me.lblProgressCompleteR)
        '
        'tbpProgressDate
        '
        Me.tbpProgressDate.BackColor = System.Drawing.Color.White
        Me.tbpProgressDate.Location = New System.Drawing.Point(4, 25)
        Me.tbpProgressDate.Name = "tbpProgressDate"
        Me.tbpProgressDate.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpProgressDate.Size = New System.Drawing.Size(322, 169)
        Me.tbpProgressDate.TabIndex = 104
        Me.tbpProgressDate.Text = "処理日"
        Me.tbpProgressDate.AutoScroll = True
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDatePost)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDatePost)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDatePostAgain)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDatePostAgain)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateRetuen)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateRetuen)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateAccept)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateAccept)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateExamine)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateExamine)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateRegBankInfo)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateRegBankInfo)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDatePostNotice)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDatePostNotice)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDatePaySchedule)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDatePaySchedule)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDatePay)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDatePay)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateDecline)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateDecline)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateRepayment)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateRepayment)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateRequestRepaymentPost)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateRequestRepaymentPost)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateReceiveRepaymentPost)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateReceiveRepaymentPost)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateRepaymentTarget)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateRepaymentTarget)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateRegRepaymentBankInfo)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateRegRepaymentBankInfo)
        Me.tbpProgressDate.Controls.Add(Me.lblH_ProgressDateCreateRepaymentData)
        Me.tbpProgressDate.Controls.Add(Me.lblProgressDateCreateRepaymentData)
        '
        'lblProgressPost
        '
        Me.lblProgressPost.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblProgressPost.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressPost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressPost.Location = New System.Drawing.Point(4, 8)
        Me.lblProgressPost.Name = "lblProgressPost"
        Me.lblProgressPost.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressPost.TabIndex = 105
        Me.lblProgressPost.Text = "発送"
        Me.lblProgressPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressAccept
        '
        Me.lblProgressAccept.BackColor = System.Drawing.Color.Orange
        Me.lblProgressAccept.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressAccept.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressAccept.Location = New System.Drawing.Point(82, 8)
        Me.lblProgressAccept.Name = "lblProgressAccept"
        Me.lblProgressAccept.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressAccept.TabIndex = 106
        Me.lblProgressAccept.Text = "受付"
        Me.lblProgressAccept.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressAccept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressExamine
        '
        Me.lblProgressExamine.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressExamine.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExamine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressExamine.Location = New System.Drawing.Point(160, 8)
        Me.lblProgressExamine.Name = "lblProgressExamine"
        Me.lblProgressExamine.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressExamine.TabIndex = 107
        Me.lblProgressExamine.Text = "審査OK"
        Me.lblProgressExamine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressExamine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressPreparePay
        '
        Me.lblProgressPreparePay.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressPreparePay.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressPreparePay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressPreparePay.Location = New System.Drawing.Point(238, 8)
        Me.lblProgressPreparePay.Name = "lblProgressPreparePay"
        Me.lblProgressPreparePay.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressPreparePay.TabIndex = 108
        Me.lblProgressPreparePay.Text = "口座登録"
        Me.lblProgressPreparePay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressPreparePay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressComplete
        '
        Me.lblProgressComplete.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressComplete.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressComplete.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressComplete.Location = New System.Drawing.Point(238, 70)
        Me.lblProgressComplete.Name = "lblProgressComplete"
        Me.lblProgressComplete.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressComplete.TabIndex = 109
        Me.lblProgressComplete.Text = "支給完了"
        Me.lblProgressComplete.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressComplete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblA_Progress0
        '
        Me.lblA_Progress0.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_Progress0.Location = New System.Drawing.Point(72, 8)
        Me.lblA_Progress0.Name = "lblA_Progress0"
        Me.lblA_Progress0.Size = New System.Drawing.Size(10, 30)
        Me.lblA_Progress0.TabIndex = 110
        Me.lblA_Progress0.Text = "→"
        Me.lblA_Progress0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress1
        '
        Me.lblA_Progress1.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_Progress1.Location = New System.Drawing.Point(150, 8)
        Me.lblA_Progress1.Name = "lblA_Progress1"
        Me.lblA_Progress1.Size = New System.Drawing.Size(10, 30)
        Me.lblA_Progress1.TabIndex = 111
        Me.lblA_Progress1.Text = "→"
        Me.lblA_Progress1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress2
        '
        Me.lblA_Progress2.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_Progress2.Location = New System.Drawing.Point(228, 8)
        Me.lblA_Progress2.Name = "lblA_Progress2"
        Me.lblA_Progress2.Size = New System.Drawing.Size(10, 30)
        Me.lblA_Progress2.TabIndex = 112
        Me.lblA_Progress2.Text = "→"
        Me.lblA_Progress2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_Progress3
        '
        Me.lblA_Progress3.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_Progress3.Location = New System.Drawing.Point(262, 38)
        Me.lblA_Progress3.Name = "lblA_Progress3"
        Me.lblA_Progress3.Size = New System.Drawing.Size(20, 32)
        Me.lblA_Progress3.TabIndex = 113
        Me.lblA_Progress3.Text = "↓"
        Me.lblA_Progress3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressReturn
        '
        Me.lblProgressReturn.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressReturn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressReturn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressReturn.Location = New System.Drawing.Point(4, 70)
        Me.lblProgressReturn.Name = "lblProgressReturn"
        Me.lblProgressReturn.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressReturn.TabIndex = 114
        Me.lblProgressReturn.Text = "返戻"
        Me.lblProgressReturn.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressReturn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblA_Progress0Er
        '
        Me.lblA_Progress0Er.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress0Er.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress0Er.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_Progress0Er.Location = New System.Drawing.Point(28, 38)
        Me.lblA_Progress0Er.Name = "lblA_Progress0Er"
        Me.lblA_Progress0Er.Size = New System.Drawing.Size(20, 32)
        Me.lblA_Progress0Er.TabIndex = 115
        Me.lblA_Progress0Er.Text = "↓"
        Me.lblA_Progress0Er.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressExamineNG
        '
        Me.lblProgressExamineNG.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressExamineNG.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressExamineNG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressExamineNG.Location = New System.Drawing.Point(160, 70)
        Me.lblProgressExamineNG.Name = "lblProgressExamineNG"
        Me.lblProgressExamineNG.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressExamineNG.TabIndex = 116
        Me.lblProgressExamineNG.Text = "審査NG"
        Me.lblProgressExamineNG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressExamineNG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblA_Progress2Er
        '
        Me.lblA_Progress2Er.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress2Er.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress2Er.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_Progress2Er.Location = New System.Drawing.Point(184, 38)
        Me.lblA_Progress2Er.Name = "lblA_Progress2Er"
        Me.lblA_Progress2Er.Size = New System.Drawing.Size(20, 32)
        Me.lblA_Progress2Er.TabIndex = 117
        Me.lblA_Progress2Er.Text = "↓"
        Me.lblA_Progress2Er.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressPayNG
        '
        Me.lblProgressPayNG.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressPayNG.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressPayNG.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressPayNG.Location = New System.Drawing.Point(238, 132)
        Me.lblProgressPayNG.Name = "lblProgressPayNG"
        Me.lblProgressPayNG.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressPayNG.TabIndex = 118
        Me.lblProgressPayNG.Text = "振込NG"
        Me.lblProgressPayNG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressPayNG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblA_Progress3Er
        '
        Me.lblA_Progress3Er.BackColor = System.Drawing.Color.Transparent
        Me.lblA_Progress3Er.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_Progress3Er.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_Progress3Er.Location = New System.Drawing.Point(262, 100)
        Me.lblA_Progress3Er.Name = "lblA_Progress3Er"
        Me.lblA_Progress3Er.Size = New System.Drawing.Size(20, 32)
        Me.lblA_Progress3Er.TabIndex = 119
        Me.lblA_Progress3Er.Text = "↓"
        Me.lblA_Progress3Er.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDecline
        '
        Me.lblProgressDecline.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressDecline.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDecline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDecline.Location = New System.Drawing.Point(82, 70)
        Me.lblProgressDecline.Name = "lblProgressDecline"
        Me.lblProgressDecline.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressDecline.TabIndex = 120
        Me.lblProgressDecline.Text = "辞退"
        Me.lblProgressDecline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressRepayment
        '
        Me.lblProgressRepayment.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressRepayment.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRepayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressRepayment.Location = New System.Drawing.Point(82, 132)
        Me.lblProgressRepayment.Name = "lblProgressRepayment"
        Me.lblProgressRepayment.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressRepayment.TabIndex = 121
        Me.lblProgressRepayment.Text = "返金"
        Me.lblProgressRepayment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressRepayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressRepaymentTarget
        '
        Me.lblProgressRepaymentTarget.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressRepaymentTarget.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRepaymentTarget.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressRepaymentTarget.Location = New System.Drawing.Point(4, 8)
        Me.lblProgressRepaymentTarget.Name = "lblProgressRepaymentTarget"
        Me.lblProgressRepaymentTarget.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressRepaymentTarget.TabIndex = 122
        Me.lblProgressRepaymentTarget.Text = "返金対象"
        Me.lblProgressRepaymentTarget.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressRepaymentTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressRegRepaymentBankInfo
        '
        Me.lblProgressRegRepaymentBankInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressRegRepaymentBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRegRepaymentBankInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressRegRepaymentBankInfo.Location = New System.Drawing.Point(82, 8)
        Me.lblProgressRegRepaymentBankInfo.Name = "lblProgressRegRepaymentBankInfo"
        Me.lblProgressRegRepaymentBankInfo.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressRegRepaymentBankInfo.TabIndex = 123
        Me.lblProgressRegRepaymentBankInfo.Text = "口座登録"
        Me.lblProgressRegRepaymentBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressRegRepaymentBankInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressCreateRepaymentData
        '
        Me.lblProgressCreateRepaymentData.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressCreateRepaymentData.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressCreateRepaymentData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressCreateRepaymentData.Location = New System.Drawing.Point(160, 8)
        Me.lblProgressCreateRepaymentData.Name = "lblProgressCreateRepaymentData"
        Me.lblProgressCreateRepaymentData.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressCreateRepaymentData.TabIndex = 124
        Me.lblProgressCreateRepaymentData.Text = "データ作成"
        Me.lblProgressCreateRepaymentData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressCreateRepaymentData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblProgressRepaymentFix
        '
        Me.lblProgressRepaymentFix.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressRepaymentFix.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressRepaymentFix.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressRepaymentFix.Location = New System.Drawing.Point(238, 8)
        Me.lblProgressRepaymentFix.Name = "lblProgressRepaymentFix"
        Me.lblProgressRepaymentFix.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressRepaymentFix.TabIndex = 125
        Me.lblProgressRepaymentFix.Text = "返金確定"
        Me.lblProgressRepaymentFix.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressRepaymentFix.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblA_ProgressRepayment0
        '
        Me.lblA_ProgressRepayment0.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_ProgressRepayment0.Location = New System.Drawing.Point(72, 8)
        Me.lblA_ProgressRepayment0.Name = "lblA_ProgressRepayment0"
        Me.lblA_ProgressRepayment0.Size = New System.Drawing.Size(10, 30)
        Me.lblA_ProgressRepayment0.TabIndex = 126
        Me.lblA_ProgressRepayment0.Text = "→"
        Me.lblA_ProgressRepayment0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_ProgressRepayment1
        '
        Me.lblA_ProgressRepayment1.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_ProgressRepayment1.Location = New System.Drawing.Point(150, 8)
        Me.lblA_ProgressRepayment1.Name = "lblA_ProgressRepayment1"
        Me.lblA_ProgressRepayment1.Size = New System.Drawing.Size(10, 30)
        Me.lblA_ProgressRepayment1.TabIndex = 127
        Me.lblA_ProgressRepayment1.Text = "→"
        Me.lblA_ProgressRepayment1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_ProgressRepayment2
        '
        Me.lblA_ProgressRepayment2.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_ProgressRepayment2.Location = New System.Drawing.Point(228, 8)
        Me.lblA_ProgressRepayment2.Name = "lblA_ProgressRepayment2"
        Me.lblA_ProgressRepayment2.Size = New System.Drawing.Size(10, 30)
        Me.lblA_ProgressRepayment2.TabIndex = 128
        Me.lblA_ProgressRepayment2.Text = "→"
        Me.lblA_ProgressRepayment2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblA_ProgressRepayment3
        '
        Me.lblA_ProgressRepayment3.BackColor = System.Drawing.Color.Transparent
        Me.lblA_ProgressRepayment3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA_ProgressRepayment3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblA_ProgressRepayment3.Location = New System.Drawing.Point(262, 38)
        Me.lblA_ProgressRepayment3.Name = "lblA_ProgressRepayment3"
        Me.lblA_ProgressRepayment3.Size = New System.Drawing.Size(20, 32)
        Me.lblA_ProgressRepayment3.TabIndex = 129
        Me.lblA_ProgressRepayment3.Text = "↓"
        Me.lblA_ProgressRepayment3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressCompleteR
        '
        Me.lblProgressCompleteR.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressCompleteR.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressCompleteR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressCompleteR.Location = New System.Drawing.Point(238, 70)
        Me.lblProgressCompleteR.Name = "lblProgressCompleteR"
        Me.lblProgressCompleteR.Size = New System.Drawing.Size(68, 30)
        Me.lblProgressCompleteR.TabIndex = 130
        Me.lblProgressCompleteR.Text = "返金完了"
        Me.lblProgressCompleteR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProgressCompleteR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'lblH_ProgressDatePost
        '
        Me.lblH_ProgressDatePost.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDatePost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDatePost.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDatePost.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDatePost.Location = New System.Drawing.Point(2, 4)
        Me.lblH_ProgressDatePost.Name = "lblH_ProgressDatePost"
        Me.lblH_ProgressDatePost.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDatePost.TabIndex = 131
        Me.lblH_ProgressDatePost.Text = "発送日"
        Me.lblH_ProgressDatePost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDatePost
        '
        Me.lblProgressDatePost.BackColor = System.Drawing.Color.White
        Me.lblProgressDatePost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDatePost.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDatePost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDatePost.Location = New System.Drawing.Point(129, 4)
        Me.lblProgressDatePost.Name = "lblProgressDatePost"
        Me.lblProgressDatePost.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDatePost.TabIndex = 132
        Me.lblProgressDatePost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDatePostAgain
        '
        Me.lblH_ProgressDatePostAgain.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDatePostAgain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDatePostAgain.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDatePostAgain.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDatePostAgain.Location = New System.Drawing.Point(2, 28)
        Me.lblH_ProgressDatePostAgain.Name = "lblH_ProgressDatePostAgain"
        Me.lblH_ProgressDatePostAgain.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDatePostAgain.TabIndex = 133
        Me.lblH_ProgressDatePostAgain.Text = "再発送日"
        Me.lblH_ProgressDatePostAgain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDatePostAgain
        '
        Me.lblProgressDatePostAgain.BackColor = System.Drawing.Color.White
        Me.lblProgressDatePostAgain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDatePostAgain.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDatePostAgain.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDatePostAgain.Location = New System.Drawing.Point(129, 28)
        Me.lblProgressDatePostAgain.Name = "lblProgressDatePostAgain"
        Me.lblProgressDatePostAgain.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDatePostAgain.TabIndex = 134
        Me.lblProgressDatePostAgain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateRetuen
        '
        Me.lblH_ProgressDateRetuen.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateRetuen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateRetuen.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateRetuen.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateRetuen.Location = New System.Drawing.Point(2, 52)
        Me.lblH_ProgressDateRetuen.Name = "lblH_ProgressDateRetuen"
        Me.lblH_ProgressDateRetuen.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateRetuen.TabIndex = 135
        Me.lblH_ProgressDateRetuen.Text = "返戻日"
        Me.lblH_ProgressDateRetuen.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateRetuen
        '
        Me.lblProgressDateRetuen.BackColor = System.Drawing.Color.White
        Me.lblProgressDateRetuen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateRetuen.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateRetuen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateRetuen.Location = New System.Drawing.Point(129, 52)
        Me.lblProgressDateRetuen.Name = "lblProgressDateRetuen"
        Me.lblProgressDateRetuen.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateRetuen.TabIndex = 136
        Me.lblProgressDateRetuen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateAccept
        '
        Me.lblH_ProgressDateAccept.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateAccept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateAccept.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateAccept.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateAccept.Location = New System.Drawing.Point(2, 76)
        Me.lblH_ProgressDateAccept.Name = "lblH_ProgressDateAccept"
        Me.lblH_ProgressDateAccept.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateAccept.TabIndex = 137
        Me.lblH_ProgressDateAccept.Text = "受付日"
        Me.lblH_ProgressDateAccept.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateAccept
        '
        Me.lblProgressDateAccept.BackColor = System.Drawing.Color.White
        Me.lblProgressDateAccept.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateAccept.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateAccept.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateAccept.Location = New System.Drawing.Point(129, 76)
        Me.lblProgressDateAccept.Name = "lblProgressDateAccept"
        Me.lblProgressDateAccept.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateAccept.TabIndex = 138
        Me.lblProgressDateAccept.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateExamine
        '
        Me.lblH_ProgressDateExamine.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateExamine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateExamine.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateExamine.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateExamine.Location = New System.Drawing.Point(2, 100)
        Me.lblH_ProgressDateExamine.Name = "lblH_ProgressDateExamine"
        Me.lblH_ProgressDateExamine.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateExamine.TabIndex = 139
        Me.lblH_ProgressDateExamine.Text = "審査日"
        Me.lblH_ProgressDateExamine.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateExamine
        '
        Me.lblProgressDateExamine.BackColor = System.Drawing.Color.White
        Me.lblProgressDateExamine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateExamine.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateExamine.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateExamine.Location = New System.Drawing.Point(129, 100)
        Me.lblProgressDateExamine.Name = "lblProgressDateExamine"
        Me.lblProgressDateExamine.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateExamine.TabIndex = 140
        Me.lblProgressDateExamine.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateRegBankInfo
        '
        Me.lblH_ProgressDateRegBankInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateRegBankInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateRegBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateRegBankInfo.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateRegBankInfo.Location = New System.Drawing.Point(2, 124)
        Me.lblH_ProgressDateRegBankInfo.Name = "lblH_ProgressDateRegBankInfo"
        Me.lblH_ProgressDateRegBankInfo.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateRegBankInfo.TabIndex = 141
        Me.lblH_ProgressDateRegBankInfo.Text = "口座登録日"
        Me.lblH_ProgressDateRegBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateRegBankInfo
        '
        Me.lblProgressDateRegBankInfo.BackColor = System.Drawing.Color.White
        Me.lblProgressDateRegBankInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateRegBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateRegBankInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateRegBankInfo.Location = New System.Drawing.Point(129, 124)
        Me.lblProgressDateRegBankInfo.Name = "lblProgressDateRegBankInfo"
        Me.lblProgressDateRegBankInfo.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateRegBankInfo.TabIndex = 142
        Me.lblProgressDateRegBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDatePostNotice
        '
        Me.lblH_ProgressDatePostNotice.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDatePostNotice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDatePostNotice.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDatePostNotice.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDatePostNotice.Location = New System.Drawing.Point(2, 148)
        Me.lblH_ProgressDatePostNotice.Name = "lblH_ProgressDatePostNotice"
        Me.lblH_ProgressDatePostNotice.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDatePostNotice.TabIndex = 143
        Me.lblH_ProgressDatePostNotice.Text = "支給通知発送日"
        Me.lblH_ProgressDatePostNotice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDatePostNotice
        '
        Me.lblProgressDatePostNotice.BackColor = System.Drawing.Color.White
        Me.lblProgressDatePostNotice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDatePostNotice.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDatePostNotice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDatePostNotice.Location = New System.Drawing.Point(129, 148)
        Me.lblProgressDatePostNotice.Name = "lblProgressDatePostNotice"
        Me.lblProgressDatePostNotice.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDatePostNotice.TabIndex = 144
        Me.lblProgressDatePostNotice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDatePaySchedule
        '
        Me.lblH_ProgressDatePaySchedule.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDatePaySchedule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDatePaySchedule.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDatePaySchedule.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDatePaySchedule.Location = New System.Drawing.Point(2, 172)
        Me.lblH_ProgressDatePaySchedule.Name = "lblH_ProgressDatePaySchedule"
        Me.lblH_ProgressDatePaySchedule.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDatePaySchedule.TabIndex = 145
        Me.lblH_ProgressDatePaySchedule.Text = "振込予定日"
        Me.lblH_ProgressDatePaySchedule.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDatePaySchedule
        '
        Me.lblProgressDatePaySchedule.BackColor = System.Drawing.Color.White
        Me.lblProgressDatePaySchedule.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDatePaySchedule.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDatePaySchedule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDatePaySchedule.Location = New System.Drawing.Point(129, 172)
        Me.lblProgressDatePaySchedule.Name = "lblProgressDatePaySchedule"
        Me.lblProgressDatePaySchedule.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDatePaySchedule.TabIndex = 146
        Me.lblProgressDatePaySchedule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDatePay
        '
        Me.lblH_ProgressDatePay.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDatePay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDatePay.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDatePay.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDatePay.Location = New System.Drawing.Point(2, 196)
        Me.lblH_ProgressDatePay.Name = "lblH_ProgressDatePay"
        Me.lblH_ProgressDatePay.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDatePay.TabIndex = 147
        Me.lblH_ProgressDatePay.Text = "振込日"
        Me.lblH_ProgressDatePay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDatePay
        '
        Me.lblProgressDatePay.BackColor = System.Drawing.Color.White
        Me.lblProgressDatePay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDatePay.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDatePay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDatePay.Location = New System.Drawing.Point(129, 196)
        Me.lblProgressDatePay.Name = "lblProgressDatePay"
        Me.lblProgressDatePay.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDatePay.TabIndex = 148
        Me.lblProgressDatePay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateDecline
        '
        Me.lblH_ProgressDateDecline.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateDecline.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateDecline.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateDecline.Location = New System.Drawing.Point(2, 220)
        Me.lblH_ProgressDateDecline.Name = "lblH_ProgressDateDecline"
        Me.lblH_ProgressDateDecline.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateDecline.TabIndex = 149
        Me.lblH_ProgressDateDecline.Text = "辞退日"
        Me.lblH_ProgressDateDecline.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateDecline
        '
        Me.lblProgressDateDecline.BackColor = System.Drawing.Color.White
        Me.lblProgressDateDecline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateDecline.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateDecline.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateDecline.Location = New System.Drawing.Point(129, 220)
        Me.lblProgressDateDecline.Name = "lblProgressDateDecline"
        Me.lblProgressDateDecline.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateDecline.TabIndex = 150
        Me.lblProgressDateDecline.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateRepayment
        '
        Me.lblH_ProgressDateRepayment.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateRepayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateRepayment.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateRepayment.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateRepayment.Location = New System.Drawing.Point(2, 244)
        Me.lblH_ProgressDateRepayment.Name = "lblH_ProgressDateRepayment"
        Me.lblH_ProgressDateRepayment.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateRepayment.TabIndex = 151
        Me.lblH_ProgressDateRepayment.Text = "返金日"
        Me.lblH_ProgressDateRepayment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateRepayment
        '
        Me.lblProgressDateRepayment.BackColor = System.Drawing.Color.White
        Me.lblProgressDateRepayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateRepayment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateRepayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateRepayment.Location = New System.Drawing.Point(129, 244)
        Me.lblProgressDateRepayment.Name = "lblProgressDateRepayment"
        Me.lblProgressDateRepayment.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateRepayment.TabIndex = 152
        Me.lblProgressDateRepayment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateRequestRepaymentPost
        '
        Me.lblH_ProgressDateRequestRepaymentPost.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateRequestRepaymentPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateRequestRepaymentPost.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateRequestRepaymentPost.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateRequestRepaymentPost.Location = New System.Drawing.Point(2, 268)
        Me.lblH_ProgressDateRequestRepaymentPost.Name = "lblH_ProgressDateRequestRepaymentPost"
        Me.lblH_ProgressDateRequestRepaymentPost.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateRequestRepaymentPost.TabIndex = 153
        Me.lblH_ProgressDateRequestRepaymentPost.Text = "返金依頼書発送日"
        Me.lblH_ProgressDateRequestRepaymentPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateRequestRepaymentPost
        '
        Me.lblProgressDateRequestRepaymentPost.BackColor = System.Drawing.Color.White
        Me.lblProgressDateRequestRepaymentPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateRequestRepaymentPost.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateRequestRepaymentPost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateRequestRepaymentPost.Location = New System.Drawing.Point(129, 268)
        Me.lblProgressDateRequestRepaymentPost.Name = "lblProgressDateRequestRepaymentPost"
        Me.lblProgressDateRequestRepaymentPost.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateRequestRepaymentPost.TabIndex = 154
        Me.lblProgressDateRequestRepaymentPost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateReceiveRepaymentPost
        '
        Me.lblH_ProgressDateReceiveRepaymentPost.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateReceiveRepaymentPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateReceiveRepaymentPost.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateReceiveRepaymentPost.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateReceiveRepaymentPost.Location = New System.Drawing.Point(2, 292)
        Me.lblH_ProgressDateReceiveRepaymentPost.Name = "lblH_ProgressDateReceiveRepaymentPost"
        Me.lblH_ProgressDateReceiveRepaymentPost.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateReceiveRepaymentPost.TabIndex = 155
        Me.lblH_ProgressDateReceiveRepaymentPost.Text = "返金受領書発送日"
        Me.lblH_ProgressDateReceiveRepaymentPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateReceiveRepaymentPost
        '
        Me.lblProgressDateReceiveRepaymentPost.BackColor = System.Drawing.Color.White
        Me.lblProgressDateReceiveRepaymentPost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateReceiveRepaymentPost.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateReceiveRepaymentPost.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateReceiveRepaymentPost.Location = New System.Drawing.Point(129, 292)
        Me.lblProgressDateReceiveRepaymentPost.Name = "lblProgressDateReceiveRepaymentPost"
        Me.lblProgressDateReceiveRepaymentPost.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateReceiveRepaymentPost.TabIndex = 156
        Me.lblProgressDateReceiveRepaymentPost.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateRepaymentTarget
        '
        Me.lblH_ProgressDateRepaymentTarget.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateRepaymentTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateRepaymentTarget.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateRepaymentTarget.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateRepaymentTarget.Location = New System.Drawing.Point(2, 316)
        Me.lblH_ProgressDateRepaymentTarget.Name = "lblH_ProgressDateRepaymentTarget"
        Me.lblH_ProgressDateRepaymentTarget.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateRepaymentTarget.TabIndex = 157
        Me.lblH_ProgressDateRepaymentTarget.Text = "返金対象登録日"
        Me.lblH_ProgressDateRepaymentTarget.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateRepaymentTarget
        '
        Me.lblProgressDateRepaymentTarget.BackColor = System.Drawing.Color.White
        Me.lblProgressDateRepaymentTarget.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateRepaymentTarget.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateRepaymentTarget.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateRepaymentTarget.Location = New System.Drawing.Point(129, 316)
        Me.lblProgressDateRepaymentTarget.Name = "lblProgressDateRepaymentTarget"
        Me.lblProgressDateRepaymentTarget.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateRepaymentTarget.TabIndex = 158
        Me.lblProgressDateRepaymentTarget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateRegRepaymentBankInfo
        '
        Me.lblH_ProgressDateRegRepaymentBankInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateRegRepaymentBankInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateRegRepaymentBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateRegRepaymentBankInfo.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateRegRepaymentBankInfo.Location = New System.Drawing.Point(2, 340)
        Me.lblH_ProgressDateRegRepaymentBankInfo.Name = "lblH_ProgressDateRegRepaymentBankInfo"
        Me.lblH_ProgressDateRegRepaymentBankInfo.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateRegRepaymentBankInfo.TabIndex = 159
        Me.lblH_ProgressDateRegRepaymentBankInfo.Text = "返金口座登録日"
        Me.lblH_ProgressDateRegRepaymentBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateRegRepaymentBankInfo
        '
        Me.lblProgressDateRegRepaymentBankInfo.BackColor = System.Drawing.Color.White
        Me.lblProgressDateRegRepaymentBankInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateRegRepaymentBankInfo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateRegRepaymentBankInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateRegRepaymentBankInfo.Location = New System.Drawing.Point(129, 340)
        Me.lblProgressDateRegRepaymentBankInfo.Name = "lblProgressDateRegRepaymentBankInfo"
        Me.lblProgressDateRegRepaymentBankInfo.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateRegRepaymentBankInfo.TabIndex = 160
        Me.lblProgressDateRegRepaymentBankInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_ProgressDateCreateRepaymentData
        '
        Me.lblH_ProgressDateCreateRepaymentData.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.lblH_ProgressDateCreateRepaymentData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblH_ProgressDateCreateRepaymentData.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_ProgressDateCreateRepaymentData.ForeColor = System.Drawing.Color.White
        Me.lblH_ProgressDateCreateRepaymentData.Location = New System.Drawing.Point(2, 364)
        Me.lblH_ProgressDateCreateRepaymentData.Name = "lblH_ProgressDateCreateRepaymentData"
        Me.lblH_ProgressDateCreateRepaymentData.Size = New System.Drawing.Size(128, 22)
        Me.lblH_ProgressDateCreateRepaymentData.TabIndex = 161
        Me.lblH_ProgressDateCreateRepaymentData.Text = "返金データ作成日"
        Me.lblH_ProgressDateCreateRepaymentData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProgressDateCreateRepaymentData
        '
        Me.lblProgressDateCreateRepaymentData.BackColor = System.Drawing.Color.White
        Me.lblProgressDateCreateRepaymentData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgressDateCreateRepaymentData.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProgressDateCreateRepaymentData.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblProgressDateCreateRepaymentData.Location = New System.Drawing.Point(129, 364)
        Me.lblProgressDateCreateRepaymentData.Name = "lblProgressDateCreateRepaymentData"
        Me.lblProgressDateCreateRepaymentData.Size = New System.Drawing.Size(166, 22)
        Me.lblProgressDateCreateRepaymentData.TabIndex = 162
        Me.lblProgressDateCreateRepaymentData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnAccept
        '
        Me.btnAccept.BackColor = System.Drawing.Color.White
        Me.btnAccept.BackgroundImage = My.Resources.Resources.臨時画面戻るボタン背景
        Me.btnAccept.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAccept.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAccept.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnAccept.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnAccept.Location = New System.Drawing.Point(852, 596)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.Size = New System.Drawing.Size(140, 62)
        Me.btnAccept.TabIndex = 163
        Me.btnAccept.Text = "受付"
        Me.btnAccept.UseVisualStyleBackColor = False
        '
        'pnlFunction
        '
        Me.pnlFunction.BackColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.pnlFunction.Location = New System.Drawing.Point(0, 664)
        Me.pnlFunction.Name = "pnlFunction"
        Me.pnlFunction.Size = New System.Drawing.Size(1000, 70)
        Me.pnlFunction.TabIndex = 164
        Me.pnlFunction.Controls.Add(Me.lblH_Function1)
        Me.pnlFunction.Controls.Add(Me.btnF01)
        Me.pnlFunction.Controls.Add(Me.lblH_Function2)
        Me.pnlFunction.Controls.Add(Me.btnF02)
        Me.pnlFunction.Controls.Add(Me.lblH_Function3)
        Me.pnlFunction.Controls.Add(Me.btnF03)
        Me.pnlFunction.Controls.Add(Me.lblH_Function4)
        Me.pnlFunction.Controls.Add(Me.btnF04)
        Me.pnlFunction.Controls.Add(Me.lblH_Function5)
        Me.pnlFunction.Controls.Add(Me.btnF05)
        Me.pnlFunction.Controls.Add(Me.lblH_Function6)
        Me.pnlFunction.Controls.Add(Me.btnF06)
        Me.pnlFunction.Controls.Add(Me.lblH_Function7)
        Me.pnlFunction.Controls.Add(Me.btnF07)
        Me.pnlFunction.Controls.Add(Me.lblH_Function8)
        Me.pnlFunction.Controls.Add(Me.btnF08)
        Me.pnlFunction.Controls.Add(Me.lblH_Function9)
        Me.pnlFunction.Controls.Add(Me.btnF09)
        Me.pnlFunction.Controls.Add(Me.lblH_Function10)
        Me.pnlFunction.Controls.Add(Me.btnF10)
        Me.pnlFunction.Controls.Add(Me.lblH_Function11)
        Me.pnlFunction.Controls.Add(Me.btnF11)
        Me.pnlFunction.Controls.Add(Me.lblH_Function12)
        Me.pnlFunction.Controls.Add(Me.btnF12)
        '
        'lblH_Function1
        '
        Me.lblH_Function1.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function1.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function1.ForeColor = System.Drawing.Color.White
        Me.lblH_Function1.Location = New System.Drawing.Point(8, 2)
        Me.lblH_Function1.Name = "lblH_Function1"
        Me.lblH_Function1.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function1.TabIndex = 165
        Me.lblH_Function1.Text = "F1"
        Me.lblH_Function1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF01
        '
        Me.btnF01.BackColor = System.Drawing.Color.White
        Me.btnF01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF01.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF01.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF01.Location = New System.Drawing.Point(8, 18)
        Me.btnF01.Name = "btnF01"
        Me.btnF01.Size = New System.Drawing.Size(76, 46)
        Me.btnF01.TabIndex = 166
        Me.btnF01.Text = "メモ"
        Me.btnF01.UseVisualStyleBackColor = False
        '
        'lblH_Function2
        '
        Me.lblH_Function2.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function2.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function2.ForeColor = System.Drawing.Color.White
        Me.lblH_Function2.Location = New System.Drawing.Point(88, 2)
        Me.lblH_Function2.Name = "lblH_Function2"
        Me.lblH_Function2.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function2.TabIndex = 167
        Me.lblH_Function2.Text = "F2"
        Me.lblH_Function2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF02
        '
        Me.btnF02.BackColor = System.Drawing.Color.White
        Me.btnF02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF02.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF02.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF02.Location = New System.Drawing.Point(88, 18)
        Me.btnF02.Name = "btnF02"
        Me.btnF02.Size = New System.Drawing.Size(76, 46)
        Me.btnF02.TabIndex = 168
        Me.btnF02.Text = "詳細" & Global.Microsoft.VisualBasic.ChrW(10) & "検索"
        Me.btnF02.UseVisualStyleBackColor = False
        '
        'lblH_Function3
        '
        Me.lblH_Function3.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function3.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function3.ForeColor = System.Drawing.Color.White
        Me.lblH_Function3.Location = New System.Drawing.Point(168, 2)
        Me.lblH_Function3.Name = "lblH_Function3"
        Me.lblH_Function3.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function3.TabIndex = 169
        Me.lblH_Function3.Text = "F3"
        Me.lblH_Function3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF03
        '
        Me.btnF03.BackColor = System.Drawing.Color.White
        Me.btnF03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF03.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF03.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF03.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF03.Location = New System.Drawing.Point(168, 18)
        Me.btnF03.Name = "btnF03"
        Me.btnF03.Size = New System.Drawing.Size(76, 46)
        Me.btnF03.TabIndex = 170
        Me.btnF03.Text = "氏名" & Global.Microsoft.VisualBasic.ChrW(10) & "検索"
        Me.btnF03.UseVisualStyleBackColor = False
        '
        'lblH_Function4
        '
        Me.lblH_Function4.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function4.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function4.ForeColor = System.Drawing.Color.White
        Me.lblH_Function4.Location = New System.Drawing.Point(248, 2)
        Me.lblH_Function4.Name = "lblH_Function4"
        Me.lblH_Function4.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function4.TabIndex = 171
        Me.lblH_Function4.Text = "F4"
        Me.lblH_Function4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF04
        '
        Me.btnF04.BackColor = System.Drawing.Color.White
        Me.btnF04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF04.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF04.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF04.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF04.Location = New System.Drawing.Point(248, 18)
        Me.btnF04.Name = "btnF04"
        Me.btnF04.Size = New System.Drawing.Size(76, 46)
        Me.btnF04.TabIndex = 172
        Me.btnF04.Text = "バーコード" & Global.Microsoft.VisualBasic.ChrW(10) & "検索"
        Me.btnF04.UseVisualStyleBackColor = False
        '
        'lblH_Function5
        '
        Me.lblH_Function5.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function5.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function5.ForeColor = System.Drawing.Color.White
        Me.lblH_Function5.Location = New System.Drawing.Point(340, 2)
        Me.lblH_Function5.Name = "lblH_Function5"
        Me.lblH_Function5.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function5.TabIndex = 173
        Me.lblH_Function5.Text = "F5"
        Me.lblH_Function5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF05
        '
        Me.btnF05.BackColor = System.Drawing.Color.White
        Me.btnF05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF05.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF05.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF05.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF05.Location = New System.Drawing.Point(340, 18)
        Me.btnF05.Name = "btnF05"
        Me.btnF05.Size = New System.Drawing.Size(76, 46)
        Me.btnF05.TabIndex = 174
        Me.btnF05.Text = "再表示"
        Me.btnF05.UseVisualStyleBackColor = False
        '
        'lblH_Function6
        '
        Me.lblH_Function6.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function6.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function6.ForeColor = System.Drawing.Color.White
        Me.lblH_Function6.Location = New System.Drawing.Point(420, 2)
        Me.lblH_Function6.Name = "lblH_Function6"
        Me.lblH_Function6.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function6.TabIndex = 175
        Me.lblH_Function6.Text = "F6"
        Me.lblH_Function6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF06
        '
        Me.btnF06.BackColor = System.Drawing.Color.White
        Me.btnF06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF06.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF06.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF06.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF06.Location = New System.Drawing.Point(420, 18)
        Me.btnF06.Name = "btnF06"
        Me.btnF06.Size = New System.Drawing.Size(76, 46)
        Me.btnF06.TabIndex = 176
        Me.btnF06.Text = ""
        Me.btnF06.UseVisualStyleBackColor = False
        '
        'lblH_Function7
        '
        Me.lblH_Function7.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function7.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function7.ForeColor = System.Drawing.Color.White
        Me.lblH_Function7.Location = New System.Drawing.Point(500, 2)
        Me.lblH_Function7.Name = "lblH_Function7"
        Me.lblH_Function7.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function7.TabIndex = 177
        Me.lblH_Function7.Text = "F7"
        Me.lblH_Function7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF07
        '
        Me.btnF07.BackColor = System.Drawing.Color.White
        Me.btnF07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF07.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF07.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF07.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF07.Location = New System.Drawing.Point(500, 18)
        Me.btnF07.Name = "btnF07"
        Me.btnF07.Size = New System.Drawing.Size(76, 46)
        Me.btnF07.TabIndex = 178
        Me.btnF07.Text = "送付" & Global.Microsoft.VisualBasic.ChrW(10) & "ラベル"
        Me.btnF07.UseVisualStyleBackColor = False
        '
        'lblH_Function8
        '
        Me.lblH_Function8.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function8.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function8.ForeColor = System.Drawing.Color.White
        Me.lblH_Function8.Location = New System.Drawing.Point(580, 2)
        Me.lblH_Function8.Name = "lblH_Function8"
        Me.lblH_Function8.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function8.TabIndex = 179
        Me.lblH_Function8.Text = "F8"
        Me.lblH_Function8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF08
        '
        Me.btnF08.BackColor = System.Drawing.Color.White
        Me.btnF08.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF08.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF08.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF08.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF08.Location = New System.Drawing.Point(580, 18)
        Me.btnF08.Name = "btnF08"
        Me.btnF08.Size = New System.Drawing.Size(76, 46)
        Me.btnF08.TabIndex = 180
        Me.btnF08.Text = "申請書" & Global.Microsoft.VisualBasic.ChrW(10) & "印刷"
        Me.btnF08.UseVisualStyleBackColor = False
        '
        'lblH_Function9
        '
        Me.lblH_Function9.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function9.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function9.ForeColor = System.Drawing.Color.White
        Me.lblH_Function9.Location = New System.Drawing.Point(672, 2)
        Me.lblH_Function9.Name = "lblH_Function9"
        Me.lblH_Function9.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function9.TabIndex = 181
        Me.lblH_Function9.Text = "F9"
        Me.lblH_Function9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF09
        '
        Me.btnF09.BackColor = System.Drawing.Color.White
        Me.btnF09.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF09.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF09.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF09.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF09.Location = New System.Drawing.Point(672, 18)
        Me.btnF09.Name = "btnF09"
        Me.btnF09.Size = New System.Drawing.Size(76, 46)
        Me.btnF09.TabIndex = 182
        Me.btnF09.Text = "申請書" & Global.Microsoft.VisualBasic.ChrW(10) & "画像"
        Me.btnF09.UseVisualStyleBackColor = False
        '
        'lblH_Function10
        '
        Me.lblH_Function10.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function10.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function10.ForeColor = System.Drawing.Color.White
        Me.lblH_Function10.Location = New System.Drawing.Point(752, 2)
        Me.lblH_Function10.Name = "lblH_Function10"
        Me.lblH_Function10.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function10.TabIndex = 183
        Me.lblH_Function10.Text = "F10"
        Me.lblH_Function10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF10
        '
        Me.btnF10.BackColor = System.Drawing.Color.White
        Me.btnF10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF10.Location = New System.Drawing.Point(752, 18)
        Me.btnF10.Name = "btnF10"
        Me.btnF10.Size = New System.Drawing.Size(76, 46)
        Me.btnF10.TabIndex = 184
        Me.btnF10.Text = ""
        Me.btnF10.UseVisualStyleBackColor = False
        '
        'lblH_Function11
        '
        Me.lblH_Function11.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function11.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function11.ForeColor = System.Drawing.Color.White
        Me.lblH_Function11.Location = New System.Drawing.Point(832, 2)
        Me.lblH_Function11.Name = "lblH_Function11"
        Me.lblH_Function11.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function11.TabIndex = 185
        Me.lblH_Function11.Text = "F11"
        Me.lblH_Function11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF11
        '
        Me.btnF11.BackColor = System.Drawing.Color.White
        Me.btnF11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF11.Location = New System.Drawing.Point(832, 18)
        Me.btnF11.Name = "btnF11"
        Me.btnF11.Size = New System.Drawing.Size(76, 46)
        Me.btnF11.TabIndex = 186
        Me.btnF11.Text = ""
        Me.btnF11.UseVisualStyleBackColor = False
        '
        'lblH_Function12
        '
        Me.lblH_Function12.BackColor = System.Drawing.Color.Transparent
        Me.lblH_Function12.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_Function12.ForeColor = System.Drawing.Color.White
        Me.lblH_Function12.Location = New System.Drawing.Point(912, 2)
        Me.lblH_Function12.Name = "lblH_Function12"
        Me.lblH_Function12.Size = New System.Drawing.Size(76, 16)
        Me.lblH_Function12.TabIndex = 187
        Me.lblH_Function12.Text = "F12"
        Me.lblH_Function12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnF12
        '
        Me.btnF12.BackColor = System.Drawing.Color.White
        Me.btnF12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnF12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnF12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnF12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(36, Byte), Integer), CType(CType(85, Byte), Integer), CType(CType(157, Byte), Integer))
        Me.btnF12.Location = New System.Drawing.Point(912, 18)
        Me.btnF12.Name = "btnF12"
        Me.btnF12.Size = New System.Drawing.Size(76, 46)
        Me.btnF12.TabIndex = 188
        Me.btnF12.Text = "戻る"
        Me.btnF12.UseVisualStyleBackColor = False
        '
        'pnlCover1
        '
        Me.pnlCover1.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlCover1.Location = New System.Drawing.Point(0, 76)
        Me.pnlCover1.Name = "pnlCover1"
        Me.pnlCover1.Size = New System.Drawing.Size(1000, 588)
        Me.pnlCover1.TabIndex = 189
        Me.pnlCover1.Visible = False
        Me.pnlCover1.Controls.Add(Me.lblCover)
        '
        'lblCover
        '
        Me.lblCover.BackColor = System.Drawing.Color.Transparent
        Me.lblCover.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCover.ForeColor = System.Drawing.Color.FromArgb(CType(CType(11, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(69, Byte), Integer))
        Me.lblCover.Location = New System.Drawing.Point(0, 250)
        Me.lblCover.Name = "lblCover"
        Me.lblCover.Size = New System.Drawing.Size(1000, 40)
        Me.lblCover.TabIndex = 190
        Me.lblCover.Text = "検索中です。しばらくお待ちください。"
        Me.lblCover.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCover2
        '
        Me.pnlCover2.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlCover2.Location = New System.Drawing.Point(0, 664)
        Me.pnlCover2.Name = "pnlCover2"
        Me.pnlCover2.Size = New System.Drawing.Size(1000, 70)
        Me.pnlCover2.TabIndex = 191
        Me.pnlCover2.Visible = False
        '
        'frm個別受付
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 734)
        Me.Controls.Add(Me.pnlCover2)
        Me.Controls.Add(Me.pnlCover1)
        Me.Controls.Add(Me.pnlFunction)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.tabProgressInfo)
        Me.Controls.Add(Me.pnlFamilyStateInfo)
        Me.Controls.Add(Me.pnlAgain)
        Me.Controls.Add(Me.pnlReason)
        Me.Controls.Add(Me.pnlBankInfo)
        Me.Controls.Add(Me.pnlFamilyInfo)
        Me.Controls.Add(Me.pnlPersonInfo)
        Me.Controls.Add(Me.pnlHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frm個別受付"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlCover1.ResumeLayout(False)
        Me.pnlFunction.ResumeLayout(False)
        Me.tbpProgressDate.ResumeLayout(False)
        Me.tbpProgressShowRepayment.ResumeLayout(False)
        Me.tbpProgressShow.ResumeLayout(False)
        Me.tabProgressInfo.ResumeLayout(False)
        Me.pnlFamilyStateInfo.ResumeLayout(False)
        Me.pnlAgain.ResumeLayout(False)
        Me.pnlReason.ResumeLayout(False)
        Me.pnlCash.ResumeLayout(False)
        Me.pnlPostOffice.ResumeLayout(False)
        Me.pnlBank.ResumeLayout(False)
        Me.pnlBankInfo.ResumeLayout(False)
        Me.pnlFamilyInfo.ResumeLayout(False)
        Me.pnlRegistrantInfo.ResumeLayout(False)
        Me.pnlPersonInfo.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.dgvFamilyInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
