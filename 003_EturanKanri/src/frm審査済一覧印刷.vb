Option Strict Off
Option Explicit On

''' <summary>
''' 審査済一覧印刷画面。メインメニューの「審査済一覧印刷」から開く。
''' 審査日が期間内で、選んだ審査結果(審査OK・審査NG)の世帯の審査日・バーコード・世帯コード・代表者氏名・審査結果・不備理由を、
''' 審査日の順に帳票「審査済一覧」(表 一覧)で印刷する。
''' </summary>
Public Class frm審査済一覧印刷
    Inherits frm帳票印刷ベース

    Public Sub New()
        MyBase.New()
        帳票名 = "審査済一覧"
        帳票表名 = "一覧"
        Label1.Text = "審査済一覧印刷"
        Label4.Text = "審査日"
        Label5.Text = "審査結果"
        chk3_1.Text = "審査OK"
        chk3_2.Text = "審査NG"
        ' These three controls start hidden in the base form and are shown only for this screen.
        For Each ctl As Control In {Label5, chk3_1, chk3_2}
            ctl.Visible = True
        Next
        Me.Text &= "　" & Label1.Text
    End Sub

    Protected Overrides Function 条件チェック() As Boolean
        ' Stopping here means 印刷データSQL never builds an empty IN list.
        If Not chk3_1.Checked AndAlso Not chk3_2.Checked Then
            Me.ShowErrorMessageCommon("審査結果が選択されていません", Label1.Text, MessageBoxIcon.Hand)
            Return False
        End If
        Return True
    End Function

    Protected Overrides Function 印刷データSQL(ByVal values As List(Of Object)) As String
        Dim lst結果 As New List(Of String)
        ' The codes match the CASE below: '0' is 審査OK and '1' is 審査NG.
        If chk3_1.Checked Then lst結果.Add("'0'")
        If chk3_2.Checked Then lst結果.Add("'1'")
        ' The 不備理由 join goes in as strJoin so it sits before WHERE; the 審査結果 filter is appended to
        ' the base WHERE with AND.
        Return "SELECT d.[審査日],d.[バーコード],d.[世帯コード]," & 氏名列SQL("氏名") &
               ",(CASE d.[審査結果] WHEN '0' THEN '審査OK' WHEN '1' THEN '審査NG' END)AS[審査結果],f.[翻訳１]AS[不備理由]" &
               世帯SQL("d.[審査日]", values, " LEFT JOIN " & TableAccept("v項目名_不備理由") & " f ON f.[キー１]=d.[不備理由]") &
               " AND d.[審査結果] IN (" & String.Join(",", lst結果) & ") ORDER BY d.[審査日],d.[世帯コード];"
    End Function

End Class
