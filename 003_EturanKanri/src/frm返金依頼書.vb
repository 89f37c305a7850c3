Option Strict Off
Option Explicit On

''' <summary>
''' 返金依頼書印刷画面。メインメニューの「返金依頼書印刷」から開く。
''' 返金対象登録日が期間内で、まだ返金の無い世帯の代表者あてに、返金額(返金対象の世帯員の給付額の合計)と返金理由を書いた
''' 依頼書を帳票「返金依頼書」(表 通知書)で印刷する。印刷したら(プレビューでなく)世帯の返金依頼書発送日に発送日を入れる。
''' </summary>
Public Class frm返金依頼書
    Inherits frm帳票印刷ベース

    Public Sub New()
        MyBase.New()
        帳票名 = "返金依頼書"
        帳票表名 = "通知書"
        fram発送日.Visible = True
        Label1.Text = "返金依頼書印刷"
        Label4.Text = "返金対象登録日"
        Me.Text &= "　" & Label1.Text
    End Sub

    ''' <summary>
    ''' 世帯SQL builds the household filter on 返金対象登録日 from the entered values, and the extra "返金日 IS
    ''' NULL" condition drops households that have already been repaid. Rows come back in 世帯コード
    ''' order.
    ''' </summary>
    Protected Overrides Function 印刷データSQL(ByVal values As List(Of Object)) As String
        Return "SELECT d.[国籍区分],d.[世帯コード],d.[バーコード]," & 氏名列SQL("送付氏名1") & "," & 宛先列SQL() & "," & 返金額列SQL() &
               ",d.[返金理由]" & 差出人列SQL(values) &
               世帯SQL("d.[返金対象登録日]", values) & " AND d.[返金日] IS NULL ORDER BY d.[世帯コード];"
    End Function

    ''' <summary>
    ''' The 返金依頼書発送日 column name is handed to 発送日記録, and its Boolean result and message are passed
    ''' straight back to the caller.
    ''' </summary>
    Protected Overrides Function 印刷後処理(ByRef strメッセージ As String) As Boolean
        Return 発送日記録("返金依頼書発送日", strメッセージ)
    End Function

End Class
