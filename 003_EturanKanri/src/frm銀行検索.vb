''' <summary>
''' 金融機関の検索画面。銀行マスタの金融機関を名称(部分一致)で探して一覧から選ぶ。
''' 選ばれた金融機関を String 配列 {銀行コード, 銀行名} で Tag に返す(選ばなければ Nothing)。
''' </summary>
Public Class frm銀行検索

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Tag stays Nothing until OK returns a selection.
        Me.Tag = Nothing
        For Each strHeader As String In New String() {"銀行コード", "銀行名"}
            Dim col As New DataGridViewTextBoxColumn
            col.HeaderText = strHeader
            ' The name column is made wide and the code column narrow.
            col.Width = If(strHeader = "銀行名", 380, 110)
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Me.dgvList.Columns.Add(col)
        Next
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.searchBank()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.searchBank()
    End Sub

    Private Sub txtKey_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtKey.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops the Enter from also reaching the text box.
            e.SuppressKeyPress = True
            Me.searchBank()
        End If
    End Sub

    ' 名称に入力文字を含む金融機関を一覧にする
    Private Sub searchBank()
        ' LIKE filters branch rows by bank name first. GROUP BY then collapses them to one row per
        ' bank, with MIN choosing one name if branches of a bank differ. There is no TOP limit
        ' here.
        Dim strSql As String = "SELECT [銀行コード],MIN([銀行名])AS[銀行名] FROM " & Me.TableAccept("銀行マスタ") & _
                               " WHERE [銀行名] LIKE ? GROUP BY [銀行コード] ORDER BY [銀行コード];"
        Dim strError As String = Nothing
        If Not 一覧に読み込む(Me.dgvList, strSql, strError, "%" & Me.txtKey.Text.Trim & "%") Then
            Me.ShowErrorMessageDB("銀行マスタの検索中にエラーが発生しました。", strError)
            Exit Sub
        End If
        ' The message appears only when the query succeeded but matched nothing.
        If Me.dgvList.RowCount = 0 Then Me.ShowErrorMessageCommon("該当する金融機関がありません。", Me.Text)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.dgvList.CurrentRow Is Nothing Then
            ' Without a current row, DialogResult goes back to None so the form stays open.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        With Me.dgvList.CurrentRow
            ' Only the bank code and name are returned, in grid column order.
            Me.Tag = New String() {CStr(.Cells(0).Value), CStr(.Cells(1).Value)}
        End With
    End Sub

    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        ' Header double-clicks give RowIndex -1 and are ignored.
        If e.RowIndex >= 0 Then Me.btnOK.PerformClick()
    End Sub

    Private Sub dgvList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvList.KeyDown
        ' 一覧の Enter は次の行へ移らず、選択中の行で決定する
        If e.KeyCode = Keys.Enter Then
            ' Handled keeps the grid on the current row, so OK picks the highlighted bank.
            e.Handled = True
            Me.btnOK.PerformClick()
        End If
    End Sub

End Class
