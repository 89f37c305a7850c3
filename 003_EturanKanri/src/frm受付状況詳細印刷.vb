Option Strict Off
Option Explicit On

''' <summary>
''' 受付状況詳細印刷画面。メインメニューの「受付状況詳細印刷」から開く。
''' 受付日が期間内の世帯の給付対象者ごとに、受付日・バーコード・世帯コード・個人番号・氏名・続柄・生年月日・給付額を
''' 帳票「受付状況詳細」(表 一覧)で印刷する。
''' </summary>
Public Class frm受付状況詳細印刷
    Inherits frm帳票印刷ベース

    Public Sub New()
        MyBase.New()
        帳票名 = "受付状況詳細"
        帳票表名 = "一覧"
        Label1.Text = "受付状況詳細印刷"
        Label4.Text = "受付日"
        Me.Text &= "　" & Label1.Text
    End Sub

    Protected Overrides Function 印刷データSQL(ByVal values As List(Of Object)) As String
        ' Each household is joined to its 個人情報 rows, so one line prints per person. Because the
        ' target-person condition sits in the INNER JOIN's ON clause, households with no matching
        ' person print nothing. 給付額 uses SQL_PAY_CHILD when gSystemMode is 1 and SQL_PAY_FIXED
        ' otherwise. Within a household, rows sort by 続柄コード, 生年月日 and 個人番号.
        Return "SELECT d.[受付日],d.[バーコード],d.[世帯コード],p.[個人番号]," & 氏名列SQL("氏名") & ",p.[続柄名]AS[続柄]," &
               GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日]," & If(gSystemMode = 1, SQL_PAY_CHILD, SQL_PAY_FIXED) & "AS[給付額]" &
               " FROM " & TableAccept("定額給付情報") & " d INNER JOIN " & TableRecipient("個人情報") & " p ON p.[世帯コード]=d.[世帯コード]" &
               " AND " & gobjDBRelate.GetSqlWhereTargetPerson(GOVERNMENT_NAME, gSystemMode, "p.") &
               " WHERE " & 条件SQL("d.[受付日]", values) &
               " ORDER BY d.[受付日],d.[世帯コード],p.[続柄コード],p.[生年月日],p.[個人番号];"
    End Function

End Class
