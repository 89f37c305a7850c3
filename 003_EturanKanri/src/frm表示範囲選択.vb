Option Explicit On

''' <summary>
''' 閲覧範囲(投票区 または 町丁目)を行政区の中から選ぶ。OK で閉じると 閲覧範囲情報 に選んだ範囲が入る。
''' 入力可 でないとき、閲覧済 のときは見るだけ。
''' </summary>
Public Class frm表示範囲選択
    Inherits frmベース

    ''' <summary>
    ''' An empty or all-zero code lists every range without a WHERE filter.
    ''' </summary>
    Friend 行政区CD As String = ""
    Friend 入力可 As Boolean = True
    Friend 閲覧済 As Boolean = False
    ''' <summary>"1" 投票区、"2" 町丁目(C閲覧申出管理.範囲区分_*)</summary>
    Friend 閲覧範囲選択区分 As String = C閲覧申出管理.範囲区分_投票区
    ''' <summary>
    ''' On entry this holds the ranges to pre-check and may be Nothing. On OK with the list enabled,
    ''' it is replaced by the checked items.
    ''' </summary>
    Friend 閲覧範囲情報() As C閲覧申出管理.st閲覧範囲 = Nothing

    ''' <summary>
    ''' The list starts disabled, so a failed query leaves it empty and read-only.
    ''' </summary>
    Private WithEvents lst範囲 As New CheckedListBox With {.Location = New Point(12, 40), .Size = New Size(360, 300), .CheckOnClick = True, .Enabled = False}
    Private lbl見出し As New Label With {.Location = New Point(12, 12), .AutoSize = True}
    Private WithEvents cmdOK As New Button With {.Text = "ＯＫ", .Location = New Point(196, 352), .Size = New Size(84, 32)}
    Private WithEvents cmdキャンセル As New Button With {.Text = "キャンセル", .Location = New Point(288, 352), .Size = New Size(84, 32), .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' These codes are parallel to lst範囲.Items: index i holds the bare code of item i.
    ''' </summary>
    Private mlstコード As New List(Of String)

    Friend Sub New()
        Me.ClientSize = New Size(384, 396)
        Me.Controls.AddRange(New Control() {lbl見出し, lst範囲, cmdOK, cmdキャンセル})
        Me.CancelButton = cmdキャンセル
    End Sub

    Private Sub frm表示範囲選択_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bln投票区 As Boolean = (閲覧範囲選択区分 = C閲覧申出管理.範囲区分_投票区)
        Me.Text = If(bln投票区, "投票区の選択", "町丁目の選択")
        lbl見出し.Text = If(bln投票区, "閲覧する投票区を選んでください。", "閲覧する町丁目を選んでください。")
        Dim str選択済 As New List(Of String)
        ' Nothing is replaced with an empty array, so nothing ends up pre-checked.
        For Each st As C閲覧申出管理.st閲覧範囲 In If(閲覧範囲情報, New C閲覧申出管理.st閲覧範囲() {})
            str選択済.Add(st.閲覧範囲CD)
        Next

        Dim strSql As String = "SELECT c_key, c_data FROM " & If(bln投票区, "vSENCOM_投票区", "vSENCOM_町丁目")
        Dim values As New List(Of Object)
        ' Trim("0"c) treats zero-only codes as "no district". For example, "000" becomes "" and
        ' skips the WHERE, while "010" becomes "1" and filters by "010".
        If 行政区CD.Trim("0"c).Length > 0 Then
            strSql &= " WHERE c_skey = ?"
            values.Add(行政区CD)
        End If
        Dim rs As ADODB.Recordset = Nothing
        Dim strエラー As String = ""
        If Not パラメータ付き実行(strSql & " ORDER BY c_key", rs, strエラー, values.ToArray) Then
            メッセージ表示_エラー(メッセージ編集("閲覧範囲の取得でエラーが発生しました。", strエラー), "")
        Else
            Do Until rs.EOF
                Dim strコード As String = CDB.NullToSpace(rs.Fields("c_key").Value).ToString.Trim
                mlstコード.Add(strコード)
                lst範囲.Items.Add(strコード & "：" & CDB.NullToSpace(rs.Fields("c_data").Value).ToString.Trim, str選択済.Contains(strコード))
                rs.MoveNext()
            Loop
            rs.Close()
            ' The list becomes editable only after a successful load, when input is allowed and
            ' the range has not been viewed yet.
            lst範囲.Enabled = 入力可 AndAlso Not 閲覧済
        End If
    End Sub

    ''' <summary>選べないときは、渡された範囲をそのまま返す。</summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.DialogResult = DialogResult.OK
        ' DialogResult is set before this check, so OK still closes with OK when the list is
        ' disabled, leaving 閲覧範囲情報 as it was passed in.
        If Not lst範囲.Enabled Then Return
        Dim lst As New List(Of C閲覧申出管理.st閲覧範囲)
        For Each i As Integer In lst範囲.CheckedIndices
            ' The name is recovered by cutting the code and the "：" from the item text. For
            ' example, with code "01", Substring(3) is taken.
            lst.Add(New C閲覧申出管理.st閲覧範囲 With {.閲覧範囲CD = mlstコード(i), .閲覧範囲名 = lst範囲.Items(i).ToString.Substring(mlstコード(i).Length + 1)})
        Next
        閲覧範囲情報 = lst.ToArray
    End Sub

End Class
