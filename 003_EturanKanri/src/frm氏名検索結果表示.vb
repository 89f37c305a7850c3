''' <summary>
''' 検索で複数の候補があったときに一覧から1件を選ぶ画面。
''' 渡された候補(列 SearchListCol × 行)を表示し、選ばれた行を String 配列で Tag に返す(DialogResult.OK)。
''' </summary>
Public Class frm氏名検索結果表示

    ''' <summary>
    ''' Indexed as (column, row), the same layout the constructor reads, so btnOK_Click can rebuild
    ''' the chosen row from the grid's row index alone.
    ''' </summary>
    Private mItemData(,) As String

    Public Sub New(ByVal strItemData(,) As String, ByVal intSearchCount As Integer)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Tag = Nothing
        mItemData = strItemData

        ' strHeader and intWidth are read up to index SearchListCol.KindCount - 1, so each must
        ' hold at least that many entries.
        Dim strHeader() As String = {"バーコード", "漢字氏名", "生年月日", "性別", "支給番号"}
        Dim intWidth() As Integer = {140, 180, 120, 50, 100}
        For intCol As Integer = 0 To SearchListCol.KindCount - 1
            Dim col As New DataGridViewTextBoxColumn
            col.HeaderText = strHeader(intCol)
            col.Width = intWidth(intCol)
            ' Sorting is switched off so that a grid row index keeps matching the row index in
            ' mItemData.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Me.dgvList.Columns.Add(col)
        Next
        For intRow As Integer = 0 To intSearchCount - 1
            Dim strRow(SearchListCol.KindCount - 1) As String
            For intCol As Integer = 0 To SearchListCol.KindCount - 1
                strRow(intCol) = strItemData(intCol, intRow)
            Next
            Me.dgvList.Rows.Add(strRow)
        Next
        Me.lblH_Title.Text &= "　" & intSearchCount.ToString & "件"
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetFontFamilyForPersonName()
        Me.SetFontForPersonNameList(CType(Me.dgvList.Columns(SearchListCol.漢字氏名C), DataGridViewTextBoxColumn))
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With no current row the dialog result goes back to None, so the form stays open and Tag
        ' keeps no value.
        If Me.dgvList.CurrentRow Is Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        Dim intRow As Integer = Me.dgvList.CurrentRow.Index
        Dim strRow(SearchListCol.KindCount - 1) As String
        For intCol As Integer = 0 To SearchListCol.KindCount - 1
            strRow(intCol) = mItemData(intCol, intRow)
        Next
        Me.Tag = strRow
    End Sub

    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        ' RowIndex is -1 for the column header, so double-clicking the header selects nothing.
        If e.RowIndex >= 0 Then Me.btnOK.PerformClick()
    End Sub

    Private Sub dgvList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvList.KeyDown
        ' 一覧の Enter は次の行へ移らず、選択中の行で決定する
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled stops the grid from moving to the next row before btnOK
            ' reads CurrentRow.
            e.Handled = True
            Me.btnOK.PerformClick()
        End If
    End Sub

End Class
