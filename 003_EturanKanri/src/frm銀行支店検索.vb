''' <summary>
''' 支店の検索画面。銀行マスタの支店を名称(部分一致)で探して一覧から選ぶ。金融機関コードを渡すとその金融機関の支店だけを表示する。
''' 選ばれた支店を String 配列 {銀行コード, 銀行名, 支店コード, 支店名} で Tag に返す(選ばなければ Nothing)。
''' </summary>
Public Class frm銀行支店検索

    Private Const LIST_MAX_COUNT As Integer = 1000

    ''' <summary>
    ''' Holds the caller's bank code, trimmed, with Nothing turned into an empty string.
    ''' </summary>
    Private mBankCode As String

    Public Sub New(ByVal strBankCode As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Tag stays Nothing unless OK picks a row, which is how the caller tells that nothing was
        ' chosen.
        Me.Tag = Nothing
        mBankCode = If(strBankCode, String.Empty).Trim
        Dim strHeader() As String = {"銀行コード", "銀行名", "支店コード", "支店名"}
        Dim intWidth() As Integer = {90, 200, 90, 250}
        For intCol As Integer = 0 To strHeader.Length - 1
            Dim col As New DataGridViewTextBoxColumn
            col.HeaderText = strHeader(intCol)
            col.Width = intWidth(intCol)
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Me.dgvList.Columns.Add(col)
        Next
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.searchBranch()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.searchBranch()
    End Sub

    Private Sub txtKey_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtKey.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Me.searchBranch()
        End If
    End Sub

    ' 支店名に入力文字を含む支店を一覧にする
    Private Sub searchBranch()
        Dim strSql As String = "SELECT TOP " & LIST_MAX_COUNT.ToString & " [銀行コード],[銀行名],[支店コード],[支店名] FROM " & _
                               Me.TableAccept("銀行マスタ") & " WHERE [支店名] LIKE ?"
        ' An empty key gives "%%", which matches every non-null branch name, up to LIST_MAX_COUNT
        ' rows.
        Dim values As New List(Of Object) From {"%" & Me.txtKey.Text.Trim & "%"}
        Dim intBank As Integer
        ' A bank code that does not parse as an integer (for example empty) leaves the search open
        ' to all banks. Otherwise the match is numeric, so "0005" and "5" are the same.
        If Integer.TryParse(mBankCode, intBank) Then
            strSql &= " AND CAST([銀行コード] AS int)=?"
            values.Add(intBank)
        End If
        strSql &= " ORDER BY [銀行コード],[支店コード];"
        Dim strError As String = Nothing
        If Not 一覧に読み込む(Me.dgvList, strSql, strError, values.ToArray) Then
            Me.ShowErrorMessageDB("銀行マスタの検索中にエラーが発生しました。", strError)
            Exit Sub
        End If
        ' The message appears only after a successful query that returned no rows.
        If Me.dgvList.RowCount = 0 Then Me.ShowErrorMessageCommon("該当する支店がありません。", Me.Text)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.dgvList.CurrentRow Is Nothing Then
            ' With no current row, DialogResult is set back to None so the dialog does not close,
            ' and Tag stays Nothing.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        With Me.dgvList.CurrentRow
            ' The array follows the grid's column order: bank code, bank name, branch code, branch
            ' name.
            Me.Tag = New String() {CStr(.Cells(0).Value), CStr(.Cells(1).Value), CStr(.Cells(2).Value), CStr(.Cells(3).Value)}
        End With
    End Sub

    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        ' A double-click on a data row acts like OK, while a header double-click (RowIndex -1)
        ' does nothing.
        If e.RowIndex >= 0 Then Me.btnOK.PerformClick()
    End Sub

    Private Sub dgvList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvList.KeyDown
        ' 一覧の Enter は次の行へ移らず、選択中の行で決定する
        If e.KeyCode = Keys.Enter Then
            ' Handled keeps the grid from moving to the next row before OK reads CurrentRow.
            e.Handled = True
            Me.btnOK.PerformClick()
        End If
    End Sub

End Class
