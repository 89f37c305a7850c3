''' <summary>
''' 処理履歴参照で該当者が複数あったときに1人(1世帯)を選ぶ画面。
''' 渡された行(処理履歴参照の検索項目の並びの String 配列)を表示し、選ばれた行を SelectedData に返す。
''' </summary>
Public Class frm履歴情報検索結果

    ''' <summary>行の項目の並び(処理履歴参照の検索項目と同じ順)</summary>
    Private Shared ReadOnly COLUMN_HEADER() As String = _
        {"バーコード", "国籍区分", "世帯コード", "漢字氏名", "カナ氏名", "生年月日", "性別", "個人番号", "支給番号", "現住所住所コード"}

    ''' <summary>
    ''' Holds the caller's rows, so the chosen one is returned as the original array rather than the
    ''' display copy with nationality names.
    ''' </summary>
    Private mList As ArrayList
    Private mSelectedData() As String = Nothing

    ''' <param name="intKeyIndex">選ぶ時の目印にする項目(先頭に表示する)</param>
    ''' <param name="list">String 配列の行</param>
    Public Sub New(ByVal intKeyIndex As Integer, ByVal list As ArrayList)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        mList = list
        For intCol As Integer = 0 To COLUMN_HEADER.Length - 1
            Dim col As New DataGridViewTextBoxColumn
            col.HeaderText = COLUMN_HEADER(intCol)
            ' Columns 3 and 4 are 漢字氏名 and カナ氏名, so they get the wider 150.
            col.Width = If(intCol = 3 OrElse intCol = 4, 150, 100)
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Me.dgvList.Columns.Add(col)
        Next
        ' DisplayIndex moves only the on-screen position; cell indexes are unchanged, so strShow
        ' still fills columns in COLUMN_HEADER order.
        Me.dgvList.Columns(intKeyIndex).DisplayIndex = 0
        Me.dgvList.Columns(intKeyIndex).DefaultCellStyle.Font = New Font(Me.dgvList.Font, FontStyle.Bold)

        ' 全行が空の項目は表示しない
        Dim bolUsed(COLUMN_HEADER.Length - 1) As Boolean
        ' Each list element is cast to String(), and the bolUsed flags gather over all rows.
        For Each strRow() As String In list
            Dim strShow(COLUMN_HEADER.Length - 1) As String
            For intCol As Integer = 0 To COLUMN_HEADER.Length - 1
                ' A row shorter than 10 items is padded with empty strings, and extra items are
                ' ignored.
                strShow(intCol) = If(intCol < strRow.Length, strRow(intCol), String.Empty)
                If Not String.IsNullOrEmpty(strShow(intCol)) Then bolUsed(intCol) = True
            Next
            ' 国籍区分はコードを名称にする
            Select Case strShow(1)
                ' Codes other than "0" and "1" are shown as they are.
                Case "0" : strShow(1) = "日本人"
                Case "1" : strShow(1) = "外国人"
            End Select
            Me.dgvList.Rows.Add(strShow)
        Next
        For intCol As Integer = 0 To COLUMN_HEADER.Length - 1
            ' The key column stays visible even if every row is empty in it.
            Me.dgvList.Columns(intCol).Visible = bolUsed(intCol) OrElse intCol = intKeyIndex
        Next
        Me.lblH_Title.Text &= "　" & list.Count.ToString & "件"
    End Sub

    ''' <summary>選ばれた行(選ばれなければNothing)</summary>
    Public ReadOnly Property SelectedData() As String()
        Get
            Return mSelectedData
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.dgvList.CurrentRow Is Nothing Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        ' The returned array still has the nationality as a code, since the names were written
        ' only into the grid copy.
        mSelectedData = DirectCast(mList(Me.dgvList.CurrentRow.Index), String())
    End Sub

    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        ' RowIndex -1 is the header row.
        If e.RowIndex >= 0 Then Me.btnOK.PerformClick()
    End Sub

    Private Sub dgvList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvList.KeyDown
        ' 一覧の Enter は次の行へ移らず、選択中の行で決定する
        If e.KeyCode = Keys.Enter Then
            ' Handled keeps the grid from moving to the next row, so OK takes the row that was
            ' current.
            e.Handled = True
            Me.btnOK.PerformClick()
        End If
    End Sub

End Class
