Option Strict Off
Option Explicit On

''' <summary>
''' 支給状況印刷画面。メインメニューの「支給状況印刷」から開く。
''' 振込み日が期間内の世帯の振込み日・バーコード・世帯コード・代表者氏名・支給方法・給付額計・振込み結果を、振込み日の順に
''' 帳票「支給状況一覧」(表 一覧)で印刷する。
''' </summary>
Public Class frm支給状況印刷
    Inherits frm帳票印刷ベース

    Public Sub New()
        MyBase.New()
        帳票名 = "支給状況一覧"
        帳票表名 = "一覧"
        Label1.Text = "支給状況印刷"
        Label4.Text = "振込み日"
        Me.Text &= "　" & Label1.Text
    End Sub

    ''' <summary>
    ''' The CASE expressions turn the stored codes into display labels. An unlisted code, or a
    ''' household with no matching 振込情報 row under the LEFT JOIN, leaves that column NULL. The join
    ''' text is handed to 世帯SQL together with d.[振込み日] as the period column.
    ''' </summary>
    Protected Overrides Function 印刷データSQL(ByVal values As List(Of Object)) As String
        Return "SELECT d.[振込み日],d.[バーコード],d.[世帯コード]," & 氏名列SQL("氏名") &
               ",(CASE i.[支給方法区分] WHEN '1' THEN '銀行振込' WHEN '2' THEN 'ゆうちょ振込' WHEN '3' THEN '現金支給' END)AS[支給方法]" &
               ",d.[給付額計],(CASE d.[振込み結果] WHEN '0' THEN '正常' WHEN '1' THEN '振込不能' END)AS[振込み結果]" &
               世帯SQL("d.[振込み日]", values, " LEFT JOIN " & TableAccept("振込情報") & " i ON i.[種別コード]=d.[種別コード] AND i.[国籍区分]=d.[国籍区分] AND i.[世帯コード]=d.[世帯コード]") &
               " ORDER BY d.[振込み日],d.[世帯コード];"
    End Function

End Class
