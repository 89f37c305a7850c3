Partial Class frm個別受付
    Inherits EturanKanri.frm受付系画面ベース

    Friend WithEvents lblH_Function5 As Label
    Friend WithEvents lblH_Function4 As Label
    Friend WithEvents lblH_Function3 As Label
    Friend WithEvents lblH_Function2 As Label
    Friend WithEvents btnF05 As Button
    Friend WithEvents lblH_Function1 As Label
    Friend WithEvents btnF01 As Button
    Friend WithEvents btnF12 As Button
    Friend WithEvents btnF02 As Button
    Friend WithEvents btnF11 As Button
    Friend WithEvents btnF03 As Button
    Friend WithEvents btnF10 As Button
    Friend WithEvents btnF04 As Button
    Friend WithEvents btnF09 As Button
    Friend WithEvents btnF06 As Button
    Friend WithEvents btnF08 As Button
    Friend WithEvents btnF07 As Button
    Friend WithEvents chkDecline As CheckBox
    Friend WithEvents lblAttention1 As Label
    Friend WithEvents btnAcceptDate As ButtonCalendar


    Friend WithEvents lblH_AcceptTerminal As LabelNoClear
    Friend WithEvents lblH_Nationality As LabelNoClear
    Friend WithEvents lblNationality As Label

    Friend WithEvents pnlBankInfo As System.Windows.Forms.Panel
    Friend WithEvents rdoSupplyWayBank As ImageRadioButton
    Friend WithEvents pnlBank As System.Windows.Forms.Panel
    Friend WithEvents txtAccountName As TextBoxKana
    Friend WithEvents txtAccountNo As TextBoxNumber
    Friend WithEvents lblBranchName As System.Windows.Forms.Label
    Friend WithEvents txtBranchNameNo As TextBoxNumber
    Friend WithEvents lblBankName As System.Windows.Forms.Label
    Friend WithEvents rdoBankItem1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBankItem0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblH_AccountName As LabelNoClear
    Friend WithEvents lblH_AccountNo As LabelNoClear
    Friend WithEvents lblH_BranchName As LabelNoClear
    Friend WithEvents lblH_BankName As LabelNoClear
    Friend WithEvents lblH_BankItem As LabelNoClear
    Friend WithEvents rdoSupplyWayCash As ImageRadioButton
    Friend WithEvents rdoSupplyWayPostOffice As ImageRadioButton
    Friend WithEvents pnlPostOffice As System.Windows.Forms.Panel
    Friend WithEvents txtBookNo1 As TextBoxNumber
    Friend WithEvents lblH_BookNo1 As LabelNoClear
    Friend WithEvents txtBookNo0 As TextBoxNumber
    Friend WithEvents lblH_BookNo0 As LabelNoClear
    Friend WithEvents pnlCash As System.Windows.Forms.Panel
    Friend WithEvents lblH_Cash As LabelNoClear
    Friend WithEvents pnlRegistrantInfo As System.Windows.Forms.Panel
    Friend WithEvents lblMoveAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblMoveAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblH_MoveAddress As LabelNoClear
    Friend WithEvents lblDelete As System.Windows.Forms.Label
    Friend WithEvents lblDeleteCode As System.Windows.Forms.Label
    Friend WithEvents lblH_Delete As LabelNoClear
    Friend WithEvents lblDeleteDate As System.Windows.Forms.Label
    Friend WithEvents lblH_DeleteDate As LabelNoClear
    Friend WithEvents lblRegistrantDate As System.Windows.Forms.Label
    Friend WithEvents lblH_RegistrantDate As LabelNoClear
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnAccept As System.Windows.Forms.Button

    Friend WithEvents pnlFamilyInfo As System.Windows.Forms.Panel
    Friend WithEvents btnFamilyInfoNarrow As System.Windows.Forms.Button
    Friend WithEvents btnFamilyInfoWide As System.Windows.Forms.Button
End Class
