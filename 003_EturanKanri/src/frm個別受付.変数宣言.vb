' Declares, for a partial form class derived from frm受付系画面ベース, the WithEvents controls of an
' individual reception screen and the fields that hold one application's state while it is shown.
' The controls sit in panels for a header (barcode, acceptance date, place), the applicant's
' details, the function labels lblH_Function6 to lblH_Function12, reason and re-send choices, a
' family grid, and a tab control of progress pages that includes a repayment page. The Protected
' scalar fields carry the application's progress code, dated milestones, review and transfer
' outcomes, and bank account data. The array fields hold one entry per person on the application.
' No logic lives here, so every field is filled and read by other members of the class; being
' WithEvents, the controls can be wired to handlers with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm個別受付
    Inherits frm受付系画面ベース

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The pages tbpProgressShow, tbpProgressDate and tbpProgressShowRepayment belong to this tab
    ''' control, so the status labels, the dated milestones and the repayment status appear on
    ''' separate tabs.
    ''' </summary>
    Friend WithEvents tabProgressInfo As System.Windows.Forms.TabControl
    Friend WithEvents tbpProgressShow As System.Windows.Forms.TabPage
    Friend WithEvents tbpProgressDate As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The status labels lblA_Progress0 to lblA_Progress3 have Er counterparts for 0, 2 and 3 only,
    ''' so any code that picks an Er label by index has no label to use for 1.
    ''' </summary>
    Friend WithEvents lblA_Progress0 As System.Windows.Forms.Label
    Friend WithEvents lblProgressPost As System.Windows.Forms.Label
    Friend WithEvents lblProgressExamine As System.Windows.Forms.Label
    Friend WithEvents lblProgressAccept As System.Windows.Forms.Label
    Friend WithEvents lblProgressReturn As System.Windows.Forms.Label
    Friend WithEvents lblProgressExamineNG As System.Windows.Forms.Label
    Friend WithEvents lblProgressPreparePay As System.Windows.Forms.Label
    Friend WithEvents lblProgressComplete As System.Windows.Forms.Label
    Friend WithEvents lblProgressPayNG As System.Windows.Forms.Label
    Friend WithEvents lblA_Progress0Er As System.Windows.Forms.Label
    Friend WithEvents lblA_Progress3 As System.Windows.Forms.Label
    Friend WithEvents lblA_Progress2 As System.Windows.Forms.Label
    Friend WithEvents lblA_Progress1 As System.Windows.Forms.Label
    Friend WithEvents lblA_Progress3Er As System.Windows.Forms.Label
    Friend WithEvents lblA_Progress2Er As System.Windows.Forms.Label
    ''' <summary>
    ''' Date captions use the project type LabelNoClear, while their value labels (lblProgressDate…)
    ''' are plain Label, so the two groups can be told apart by type.
    ''' </summary>
    Friend WithEvents lblH_ProgressDateRetuen As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDatePost As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDatePostAgain As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDateAccept As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDateExamine As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDateRegBankInfo As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDatePostNotice As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDatePay As EturanKanri.LabelNoClear
    Friend WithEvents lblProgressDatePost As System.Windows.Forms.Label
    Friend WithEvents lblProgressDateExamine As System.Windows.Forms.Label
    Friend WithEvents lblProgressDateAccept As System.Windows.Forms.Label
    Friend WithEvents lblProgressDatePostAgain As System.Windows.Forms.Label
    Friend WithEvents lblProgressDateRetuen As System.Windows.Forms.Label
    Friend WithEvents lblProgressDatePay As System.Windows.Forms.Label
    Friend WithEvents lblProgressDateRegBankInfo As System.Windows.Forms.Label
    Friend WithEvents lblProgressDatePostNotice As System.Windows.Forms.Label
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    ''' <summary>
    ''' Acceptance date and birth date use TextBoxDate, barcode and bank number use TextBoxNumber,
    ''' and kana names use TextBoxKana, so input handling follows those project types.
    ''' </summary>
    Friend WithEvents txtAcceptDate As EturanKanri.TextBoxDate
    Friend WithEvents lblH_AcceptDate As EturanKanri.LabelNoClear
    Friend WithEvents lblSupplyNo As System.Windows.Forms.Label
    Friend WithEvents lblH_AcceptPlace As EturanKanri.LabelNoClear
    Friend WithEvents lblH_SupplyNo As EturanKanri.LabelNoClear
    Friend WithEvents txtBarcode As EturanKanri.TextBoxNumber
    Friend WithEvents lblH_Barcode As EturanKanri.LabelNoClear
    Friend WithEvents pnlPersonInfo As System.Windows.Forms.Panel
    Friend WithEvents lblTelNo As System.Windows.Forms.Label
    Friend WithEvents lblH_TelNo As EturanKanri.LabelNoClear
    Friend WithEvents lblAddress1 As System.Windows.Forms.Label
    Friend WithEvents lblAddress0 As System.Windows.Forms.Label
    Friend WithEvents lblH_Address As EturanKanri.LabelNoClear
    Friend WithEvents lblAddressCode As System.Windows.Forms.Label
    Friend WithEvents lblH_AddressCode As EturanKanri.LabelNoClear
    Friend WithEvents lblZip As System.Windows.Forms.Label
    Friend WithEvents lblH_Zip As EturanKanri.LabelNoClear
    Friend WithEvents lblRelation As System.Windows.Forms.Label
    Friend WithEvents lblRelationCode As System.Windows.Forms.Label
    Friend WithEvents lblH_RelationCode As EturanKanri.LabelNoClear
    Friend WithEvents lblPersonNo As System.Windows.Forms.Label
    Friend WithEvents lblH_PersonNo As EturanKanri.LabelNoClear
    Friend WithEvents lblPersonAge As System.Windows.Forms.Label
    Friend WithEvents lblH_PersonAge As EturanKanri.LabelNoClear
    Friend WithEvents lblPersonalSex As System.Windows.Forms.Label
    Friend WithEvents lblH_PersonSex As EturanKanri.LabelNoClear
    Friend WithEvents txtPersonBD As EturanKanri.TextBoxDate
    Friend WithEvents lblH_PersonBD As EturanKanri.LabelNoClear
    Friend WithEvents txtPersonNameKana As EturanKanri.TextBoxKana
    Friend WithEvents lblH_PersonName As EturanKanri.LabelNoClear
    Friend WithEvents pnlFunction As System.Windows.Forms.Panel
    Friend WithEvents lblH_Function12 As System.Windows.Forms.Label
    Friend WithEvents lblH_Function11 As System.Windows.Forms.Label
    Friend WithEvents lblH_Function10 As System.Windows.Forms.Label
    Friend WithEvents lblH_Function9 As System.Windows.Forms.Label
    Friend WithEvents lblH_Function8 As System.Windows.Forms.Label
    Friend WithEvents lblH_Function7 As System.Windows.Forms.Label
    Friend WithEvents lblH_Function6 As System.Windows.Forms.Label
    Friend WithEvents lblH_FamilyInfo As EturanKanri.LabelNoClear
    Friend WithEvents pnlReason As System.Windows.Forms.Panel
    Friend WithEvents lblH_Reason As EturanKanri.LabelNoClear
    Friend WithEvents cmbReason As System.Windows.Forms.ComboBox
    Friend WithEvents lblPersonName As System.Windows.Forms.Label
    Friend WithEvents txtBankNameNo As EturanKanri.TextBoxNumber
    Friend WithEvents lblAcceptPlace As System.Windows.Forms.Label
    Friend WithEvents lblAcceptTerminal As System.Windows.Forms.Label
    Friend WithEvents lblProgressDecline As System.Windows.Forms.Label
    Friend WithEvents lblProgressDateDecline As System.Windows.Forms.Label
    Friend WithEvents lblH_ProgressDateDecline As EturanKanri.LabelNoClear
    Friend WithEvents txtBookAccountName As EturanKanri.TextBoxKana
    Friend WithEvents lblH_BookAccountName As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDatePaySchedule As EturanKanri.LabelNoClear
    Friend WithEvents lblProgressDatePaySchedule As System.Windows.Forms.Label
    Friend WithEvents lblProgressRepayment As System.Windows.Forms.Label
    Friend WithEvents lblH_AddItem As EturanKanri.LabelNoClear
    Friend WithEvents lblAddItem As System.Windows.Forms.Label
    Friend WithEvents cmbAddItem As System.Windows.Forms.ComboBox
    Friend WithEvents lblAttention2 As System.Windows.Forms.Label
    Friend WithEvents lblProgressDateRepayment As System.Windows.Forms.Label
    Friend WithEvents lblH_ProgressDateRepayment As EturanKanri.LabelNoClear
    Friend WithEvents pnlFamilyStateInfo As System.Windows.Forms.Panel
    Friend WithEvents chkNotReach As System.Windows.Forms.CheckBox
    Friend WithEvents lblReprintCount As System.Windows.Forms.Label
    Friend WithEvents lblH_ReprintCount As EturanKanri.LabelNoClear
    Friend WithEvents pnlAgain As System.Windows.Forms.Panel
    Friend WithEvents cmbAgain As System.Windows.Forms.ComboBox
    Friend WithEvents lblH_Again As EturanKanri.LabelNoClear
    Friend WithEvents lblH_ProgressDateRequestRepaymentPost As EturanKanri.LabelNoClear
    Friend WithEvents lblProgressDateRequestRepaymentPost As System.Windows.Forms.Label
    Friend WithEvents lblH_ProgressDateRepaymentTarget As EturanKanri.LabelNoClear
    Friend WithEvents lblProgressDateRepaymentTarget As System.Windows.Forms.Label
    Friend WithEvents lblH_ProgressDateRegRepaymentBankInfo As EturanKanri.LabelNoClear
    Friend WithEvents lblProgressDateRegRepaymentBankInfo As System.Windows.Forms.Label
    Friend WithEvents lblH_ProgressDateCreateRepaymentData As EturanKanri.LabelNoClear
    Friend WithEvents lblProgressDateCreateRepaymentData As System.Windows.Forms.Label
    Friend WithEvents lblH_ProgressDateReceiveRepaymentPost As EturanKanri.LabelNoClear
    Friend WithEvents lblProgressDateReceiveRepaymentPost As System.Windows.Forms.Label
    Friend WithEvents tbpProgressShowRepayment As System.Windows.Forms.TabPage
    Friend WithEvents lblProgressRegRepaymentBankInfo As System.Windows.Forms.Label
    Friend WithEvents lblProgressRepaymentTarget As System.Windows.Forms.Label
    ''' <summary>
    ''' The repayment status labels lblA_ProgressRepayment0 to 3 have no Er counterparts, unlike the
    ''' main progress labels.
    ''' </summary>
    Friend WithEvents lblA_ProgressRepayment0 As System.Windows.Forms.Label
    Friend WithEvents lblProgressCreateRepaymentData As System.Windows.Forms.Label
    Friend WithEvents lblProgressRepaymentFix As System.Windows.Forms.Label
    Friend WithEvents lblA_ProgressRepayment2 As System.Windows.Forms.Label
    Friend WithEvents chkRepayment As System.Windows.Forms.CheckBox
    Friend WithEvents lblA_ProgressRepayment1 As System.Windows.Forms.Label
    Friend WithEvents lblProgressCompleteR As System.Windows.Forms.Label
    Friend WithEvents lblA_ProgressRepayment3 As System.Windows.Forms.Label
    Friend WithEvents dgvFamilyInfo As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCover1 As System.Windows.Forms.Panel
    Friend WithEvents lblCover As System.Windows.Forms.Label
    Friend WithEvents pnlCover2 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Columns of dgvFamilyInfo; apart from col状況, each one's name matches a per-person array
    ''' below, for example col漢字氏名 and m漢字氏名S, or col給付額 and m給付額I.
    ''' </summary>
    Friend WithEvents col状況 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col漢字氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col続柄 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col性別 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col年齢 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col生年月日 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col給付額 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col個人番号 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents col消除事由 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colカナ氏名 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents rdoBankItem4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblDeputy As EturanKanri.LabelNoClear

    '画面に表示している申請人
    Protected mPersonNumber As Long
    '申請書情報
    ''' <summary>
    ''' Being a Date, this keeps the instant it was assigned and does not move forward by itself, so
    ''' it goes stale the longer the screen stays open.
    ''' </summary>
    Protected mServerNow As Date                'DBサーバーの現在日時

    ''' <summary>
    ''' Barcode of the application currently shown, kept apart from the txtBarcode text so that
    ''' later edits to the box do not change it.
    ''' </summary>
    Protected mバーコードS As String

    ''' <summary>
    ''' Nationality category is held twice, as this Integer and as the String m国籍区分S, and assigning
    ''' one does not change the other.
    ''' </summary>
    Protected m国籍区分I As Integer
    Protected m世帯コードL As Long
    Protected m支給番号L As Long
    ''' <summary>
    ''' The representative's personal number, held apart from mPersonNumber (the applicant on
    ''' screen), so the two can differ.
    ''' </summary>
    Protected m代表者個人番号L As Long
    Protected m世帯人数I As Integer

    Protected m国籍区分S As String

    Protected m受付場所S As String
    Protected m受付端末S As String

    Protected m進捗状況I As ProgressCode
    ''' <summary>
    ''' Every Date field here is a value type: while unassigned it reads as Date.MinValue and never
    ''' as Nothing, so a "no date yet" test has to compare against that default.
    ''' </summary>
    Protected m発送日D As Date
    Protected m返戻日D As Date
    ''' <summary>
    ''' Char fields such as the reason codes hold Chr(0) while unassigned, which is different from a
    ''' blank or space code.
    ''' </summary>
    Protected m返戻理由C As Char
    Protected m再発送日D As Date
    Protected m受付日D As Date
    Protected m口座情報登録日D As Date
    Protected m審査日D As Date
    Protected m審査日時D As Date
    ''' <summary>
    ''' As a Boolean, this is False both when the review failed and when no result has been loaded,
    ''' and the field alone cannot tell those two cases apart.
    ''' </summary>
    Protected m審査結果B As Boolean
    Protected m不備理由C As Char
    Protected m支給通知書発送日D As Date
    Protected m振込み予定日D As Date
    Protected m振込み日D As Date
    Protected m振込み結果B As Boolean
    Protected m振込み障害理由C As Char
    Protected m辞退日D As Date
    Protected m返金日D As Date
    Protected m返金理由C As Char
    Protected m申請勧奨不達B As Boolean
    Protected m勧奨通知送付日D As Date
    Protected m不備通知送付日D As Date
    Protected m申請書転送日D As Date
    Protected m勧奨通知転送日D As Date
    Protected m返金依頼書発送日D As Date
    Protected m返金受領書発送日D As Date
    Protected m組戻し通知発送日D As Date
    ''' <summary>
    ''' The re-send number is 0 while unassigned, so 0 can mean either no re-send or no data loaded.
    ''' </summary>
    Protected m再送付番号I As Integer
    Protected m返金対象登録日D As Date
    Protected m返金口座登録日D As Date
    Protected m返金データ作成日D As Date
    Protected m組戻し理由C As Char

    Protected m給付方法C As Char
    Protected m支給方法区分C As Char
    Protected m金融機関区分C As Char
    ''' <summary>
    ''' Bank and branch codes are Integers, so leading zeros are not kept, and fixed-width display
    ''' has to pad them again.
    ''' </summary>
    Protected m金融機関コードI As Integer
    Protected m金融機関名S As String
    Protected m支店コードI As Integer
    Protected m支店名S As String
    Protected m口座種別C As Char
    ''' <summary>
    ''' The account number is an Integer, so it is limited to 2,147,483,647 and loses leading zeros;
    ''' for example, 0012345 is stored as 12345.
    ''' </summary>
    Protected m口座番号I As Integer
    Protected m口座名義人カナS As String

    Protected mメモS As String

    ''' <summary>
    ''' Parallel arrays for every person on the application. Each one is Nothing until it is
    ''' ReDim'd, so they need to be sized together before any is indexed by the same person index.
    ''' </summary>
    Protected m個人番号L() As Long         '申請書に記載されている対象者全員分配列
    Protected m個人国籍区分I() As Integer
    Protected m漢字氏名S() As String
    Protected mカナ氏名S() As String
    Protected m性別S() As String
    Protected m生年月日D() As Date
    Protected m年齢I() As Integer
    Protected m続柄コードS() As String
    Protected m続柄名S() As String
    Protected m現住所住所コードS() As String
    Protected m現住所郵便番号S() As String
    Protected m現住所0S() As String
    Protected m現住所1S() As String
    Protected m電話番号S() As String
    Protected m住民日S() As String
    Protected m消除日S() As String
    Protected m消除事由コードS() As String
    Protected m消除事由S() As String
    Protected m異動先住所0S() As String
    Protected m異動先住所1S() As String
    ''' <summary>
    ''' Per-person benefit amounts are Integers, so a total over all persons would have to be summed
    ''' into a wider type if it could exceed Integer's range.
    ''' </summary>
    Protected m給付額I() As Integer
    Protected m給付辞退B() As Boolean
    Protected m成年被後見人B() As Boolean
    Protected mDVB() As Boolean               'DVかどうか
    Protected m申請書ファイル名S() As String
    Protected m申請書画像パスS() As String
    Protected m返金対象B() As Boolean
    Protected m代理人氏名S() As String
    ''' <summary>
    ''' Each element is a separate ArrayList of addition items for that person. Creating the array
    ''' leaves every element Nothing until an ArrayList is assigned to it.
    ''' </summary>
    Protected m加算対象項目() As ArrayList

    'データベースに登録されている給付辞退リスト
    Protected mE給付辞退B() As Boolean
    ''' <summary>
    ''' Like mE給付辞退B, this keeps the stored refund-target flags apart from the on-screen m返金対象B, so
    ''' the two can be compared before saving.
    ''' </summary>
    Protected mE返金対象B() As Boolean


    'ラベル（チェック対象）

    Protected objFunction() As FunctionObject

    ''' <summary>
    ''' Colors and fonts used to draw progress labels as either passed or active. They are Private
    ''' and not ReadOnly, and Font implements IDisposable.
    ''' </summary>
    Private COLOR_PROGRESS_PASSED As Color
    Private COLOR_PROGRESS_ACTIVE As Color
    Private FONT_PROGRESS_PASSED As System.Drawing.Font
    Private FONT_PROGRESS_ACTIVE As System.Drawing.Font

    'フォーカスのある支給方法ラジオボタン
    Private mLastSupplyWay As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Holds the addition-item master definitions, separate from the per-person selections in
    ''' m加算対象項目.
    ''' </summary>
    Private mMasterAddItem As ArrayList  '加算項目定義マスター保持用

End Class
