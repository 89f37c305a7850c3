' Declares the controls of a print form built on frm受付系画面ベース: text boxes for dates with calendar
' buttons beside them, check boxes, radio buttons grouped in group boxes and panels, print,
' preview and reprint buttons, PDF and CSV check boxes, and a progress bar with a message label.
' Each control field is declared WithEvents, so methods of this class can bind to its events
' through Handles clauses. Two read-only properties follow. One exposes the form's update flag.
' The other builds a database-name prefix from the loaded settings.
Partial Class frm交付決定書印刷
    Inherits EturanKanri.frm受付系画面ベース

    ''' <summary>
    ''' Because the field is WithEvents, assigning a different Button to it moves every
    ''' Handles-bound handler to the new control. Public fields like this one are reachable from
    ''' outside the assembly, while the Friend fields are not.
    ''' </summary>
    Public WithEvents cmdカレンダー終了 As System.Windows.Forms.Button
    Public WithEvents cmdカレンダー開始 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt日付終了 As System.Windows.Forms.TextBox
    Friend WithEvents txt日付開始 As System.Windows.Forms.TextBox
    Friend WithEvents chk2_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1_1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdPreview As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmd戻る As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The radio buttons are split across several group boxes and panels, and WinForms clears the
    ''' other buttons only within the same container, so each container acts as its own exclusive
    ''' choice.
    ''' </summary>
    Friend WithEvents optType1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optType1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl振込予定日 As System.Windows.Forms.Label
    Public WithEvents cmdカレンダー振込予定 As System.Windows.Forms.Button
    Friend WithEvents txt振込予定日 As System.Windows.Forms.TextBox
    Friend WithEvents fram振込予定日 As System.Windows.Forms.GroupBox
    Friend WithEvents optType2_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optType2_2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optType1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents optType3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents pnl出力分印刷 As System.Windows.Forms.Panel
    Friend WithEvents chk1_4 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRePrint As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl支給番号 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnl出力分印刷2 As System.Windows.Forms.Panel
    Friend WithEvents cmdRePreview As System.Windows.Forms.Button
    Friend WithEvents fram発送日 As System.Windows.Forms.GroupBox
    Friend WithEvents txt発送日 As System.Windows.Forms.TextBox
    Public WithEvents cmdカレンダー発送日 As System.Windows.Forms.Button
    Friend WithEvents lbl発送日 As System.Windows.Forms.Label
    Friend WithEvents chkPDF As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkCSV As System.Windows.Forms.CheckBox
    Friend WithEvents optType4 As System.Windows.Forms.RadioButton
    Friend WithEvents chkCName As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optRepo1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optRepo1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents chk1_5 As System.Windows.Forms.CheckBox
    Public WithEvents job_msg As System.Windows.Forms.Label
    Friend WithEvents job_bar As System.Windows.Forms.ProgressBar
    Friend WithEvents optType2_3 As System.Windows.Forms.RadioButton
    Friend WithEvents fram支給決定日 As System.Windows.Forms.GroupBox
    Friend WithEvents txt支給決定日 As System.Windows.Forms.TextBox
    Public WithEvents cmdカレンダー支給決定 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents chk1_6 As System.Windows.Forms.CheckBox

#Region "プロパティ"

    ''' <summary>更新有無</summary>
    Public ReadOnly Property IsUpdated() As Boolean
        Get
            ' Callers can read the flag but not set it, so only code inside the class changes
            ' mIsUpdated.
            Return mIsUpdated
        End Get
    End Property

    ''' <summary>受給者DBの物理名</summary>
    Friend ReadOnly Property 受給者ＤＢ物理名() As String
        Get
            ' The prefix is rebuilt on every read, so it always follows the current setting.
            ' Appending a table name gives a three-part name. For example, a DB_DatabaseJ of "JDB"
            ' yields "JDB.dbo.", and adding "T" gives "JDB.dbo.T".
            Return mdlメイン.gobjIni情報.DB_DatabaseJ & ".dbo."
        End Get
    End Property

#End Region

End Class
