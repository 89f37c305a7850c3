''' <summary>
''' 名簿データ個別更新で該当者が複数あったときに1人を選ぶ画面。
''' 呼出し元の条件(個人情報 p に対する WHERE 句)と並び順で該当者を表示し、
''' 選ばれた人を Object 配列 {個人番号(Long), 国籍区分(Integer)} で Tag に返す。
''' </summary>
Public Class frm名簿データ参照

    ''' <summary>
    ''' Inserted as-is after " WHERE " in Form_Load, so it can use the columns of 個人情報 through the
    ''' alias p and the gender view through v1.
    ''' </summary>
    Private mSqlCondition As String
    ''' <summary>
    ''' Placed after " ORDER BY " only when not empty; otherwise the query has no ORDER BY.
    ''' </summary>
    Private mSqlOrder As String
    ''' <summary>
    ''' Holds one {個人番号, 国籍区分} pair per grid row, added in the same order as the rows, so
    ''' CurrentRow.Index in btnOK_Click picks the matching pair.
    ''' </summary>
    Private mKeys As New List(Of Object())

    Public Sub New(ByVal strSqlCondition As String, ByVal strSqlOrder As String, ByVal strMessage As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Tag stays Nothing unless OK is pressed with a row, which lets the caller tell a cancel
        ' from a choice.
        Me.Tag = Nothing
        mSqlCondition = strSqlCondition
        mSqlOrder = strSqlOrder
        If Not String.IsNullOrEmpty(strMessage) Then Me.lblH_Title.Text = strMessage

        ' The two arrays are parallel: width i belongs to header i, and both must match the order
        ' of the cell array built in Form_Load.
        Dim strHeader() As String = {"個人番号", "国籍区分", "漢字氏名", "カナ氏名", "生年月日", "性別", "世帯コード", "現住所"}
        Dim intWidth() As Integer = {100, 70, 140, 150, 110, 50, 100, 260}
        For intCol As Integer = 0 To strHeader.Length - 1
            Dim col As New DataGridViewTextBoxColumn
            col.HeaderText = strHeader(intCol)
            col.Width = intWidth(intCol)
            ' Sorting is turned off because reordering rows would break the index link between
            ' grid rows and mKeys.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            Me.dgvList.Columns.Add(col)
        Next
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetFontFamilyForPersonName()
        ' Column 2 is 漢字氏名 in the header order set in the constructor.
        Me.SetFontForPersonNameList(CType(Me.dgvList.Columns(2), DataGridViewTextBoxColumn))

        Dim strSql As String = "SELECT p.[個人番号],p.[国籍区分],p.[漢字氏名],p.[カナ氏名]," & _
            Me.GetSqlFieldCharToDate("p.[生年月日]") & "AS[生年月日D],v1.[翻訳１]AS[性別S],p.[世帯コード],p.[現住所１],p.[ＤＶフラグ]" & _
            " FROM " & Me.TableRecipient("個人情報") & " p" & _
            " LEFT JOIN " & Me.TableAccept("v項目名_性別") & " v1 ON p.[性別]=v1.[キー１]" & _
            " WHERE " & mSqlCondition
        If Not String.IsNullOrEmpty(mSqlOrder) Then strSql &= " ORDER BY " & mSqlOrder
        strSql &= ";"
        Dim rs As ADODB.Recordset = Nothing
        ' On failure the grid stays empty, so OK finds no current row and the dialog stays open.
        If Not gobjDB.RsSelect(strSql, rs, 60) Then
            Me.ShowErrorMessageDB("名簿データの検索中にエラーが発生しました。", gobjDB.エラー内容)
            Exit Sub
        End If
        Try
            Do Until rs.EOF
                Dim lngNo As Long = Me.GetDBLong(rs.Fields("個人番号").Value)
                Dim intNationality As Integer = Me.GetDBInteger(rs.Fields("国籍区分").Value)
                ' ＤＶの人は表示が許されている場合だけ氏名等を表示する
                Dim bolShown As Boolean = Me.GetDBString(rs.Fields("ＤＶフラグ").Value) <> "1" OrElse Me.IsShowPersonDataDV
                Me.dgvList.Rows.Add(New String() { _
                    lngNo.ToString.PadLeft(10, "0"c), _
                    If(intNationality = 1, "外国人", "日本人"), _
                    If(bolShown, Me.GetDBString(rs.Fields("漢字氏名").Value), String.Empty), _
                    If(bolShown, Me.GetDBString(rs.Fields("カナ氏名").Value), String.Empty), _
                    If(bolShown, Me.GetSearchFormatBD(Me.GetDBDate(rs.Fields("生年月日D").Value)), String.Empty), _
                    Me.GetDBString(rs.Fields("性別S").Value), _
                    Me.GetDBLong(rs.Fields("世帯コード").Value).ToString, _
                    If(bolShown, Me.GetDBString(rs.Fields("現住所１").Value), String.Empty)})
                ' The key keeps the typed values, not the padded display text.
                mKeys.Add(New Object() {lngNo, intNationality})
                rs.MoveNext()
            Loop
        Catch ex As Exception
            ' Rows read before the error stay in the grid and keep their matching keys.
            Me.ShowErrorMessageDB("名簿データの検索中にエラーが発生しました。", ex.Message)
        Finally
            ' Runs whether the loop finishes or throws.
            rs.Close()
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.dgvList.CurrentRow Is Nothing Then
            ' Setting None keeps the dialog from closing on this click if the button would
            ' otherwise close it.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        Me.Tag = mKeys(Me.dgvList.CurrentRow.Index)
    End Sub

    Private Sub dgvList_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvList.CellDoubleClick
        ' RowIndex is -1 on the header row, so a double-click there chooses nothing.
        If e.RowIndex >= 0 Then Me.btnOK.PerformClick()
    End Sub

    Private Sub dgvList_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dgvList.KeyDown
        ' 一覧の Enter は次の行へ移らず、選択中の行で決定する
        If e.KeyCode = Keys.Enter Then
            ' Handled stops the grid's own move to the next row, so OK still sees the row the user
            ' was on.
            e.Handled = True
            Me.btnOK.PerformClick()
        End If
    End Sub

End Class
