Option Strict Off
Option Explicit On

''' <summary>
''' 受付状況一覧印刷画面。メインメニューの「受付状況一覧印刷」から開く。
''' 受付日が期間内の世帯の受付日・バーコード・世帯コード・代表者氏名・世帯人数・給付額計・受付場所を、受付日の順に
''' 帳票「受付状況一覧」(表 一覧)で印刷する。
''' </summary>
Public Class frm受付状況印刷
    Inherits frm帳票印刷ベース

    ''' <summary>
    ''' Names the report 受付状況一覧 and its table 一覧 for the inherited print logic, then relabels the
    ''' screen and appends the label to its caption.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        帳票名 = "受付状況一覧"
        帳票表名 = "一覧"
        Label1.Text = "受付状況一覧印刷"
        Label4.Text = "受付日"
        Me.Text &= "　" & Label1.Text
    End Sub

    Protected Overrides Function 印刷データSQL(ByVal values As List(Of Object)) As String
        ' The LEFT JOIN keeps households whose 受付場所コード has no match, leaving 受付場所 empty. Rows sort
        ' by 受付日, then 世帯コード.
        Return "SELECT d.[受付日],d.[バーコード],d.[世帯コード]," & 氏名列SQL("氏名") & ",d.[世帯人数],d.[給付額計],v.[翻訳１]AS[受付場所]" &
               世帯SQL("d.[受付日]", values, " LEFT JOIN " & TableAccept("v項目名_受付場所") & " v ON v.[キー１]=d.[受付場所コード]") &
               " ORDER BY d.[受付日],d.[世帯コード];"
    End Function

End Class
