Option Strict Off
Option Explicit On

''' <summary>
''' 申請勧奨通知書印刷画面。メインメニューの「申請勧奨通知書印刷」から開く。
''' 申請書の発送日が期間内で、まだ申請の無い(発送済・再発送済)、勧奨通知が不達でない世帯の代表者あての通知書を、
''' 帳票「申請勧奨通知書」(表 通知書)で印刷する。印刷したら(プレビューでなく)世帯の勧奨通知送付日に発送日を入れる。
''' </summary>
Public Class frm申請勧奨通知書
    Inherits frm帳票印刷ベース

    Public Sub New()
        MyBase.New()
        帳票名 = "申請勧奨通知書"
        帳票表名 = "通知書"
        fram発送日.Visible = True
        Label1.Text = "申請勧奨通知書印刷"
        Label4.Text = "申請書発送日"
        Me.Text &= "　" & Label1.Text
    End Sub

    Protected Overrides Function 印刷データSQL(ByVal values As List(Of Object)) As String
        ' The IS NULL test is needed because <>'1' is unknown for a NULL value, which would drop
        ' households with no 不達 entry. 申請期限日 comes from the v項目名_自治体 row whose キー１ is '4'.
        Return "SELECT d.[国籍区分],d.[世帯コード],d.[バーコード]," & 氏名列SQL("送付氏名1") & "," & 宛先列SQL() & ",d.[給付額計]" &
               ",(SELECT [翻訳１] FROM " & TableAccept("v項目名_自治体") & " WHERE [キー１]='4')AS[申請期限日]" & 差出人列SQL(values) &
               世帯SQL("d.[発送日]", values) & " AND d.[状態フラグ] IN (1,3) AND (d.[申請勧奨不達] IS NULL OR d.[申請勧奨不達]<>'1')" &
               " ORDER BY d.[世帯コード];"
    End Function

    Protected Overrides Function 印刷後処理(ByRef strメッセージ As String) As Boolean
        ' Passes the column name 勧奨通知送付日 to 発送日記録 and returns its result. Any message comes back
        ' through strメッセージ.
        Return 発送日記録("勧奨通知送付日", strメッセージ)
    End Function

End Class
