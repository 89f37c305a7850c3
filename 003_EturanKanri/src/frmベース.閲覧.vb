Option Explicit On

''' <summary>
''' frmベース のうち、閲覧・名簿系の画面(と名簿データ一括更新)だけが使う項目。
''' </summary>
Partial Public Class frmベース

    ''' <summary>入力誤りの欄の背景色</summary>
    Protected ReadOnly エラー背景色 As Color = Color.Red

    ''' <summary>画面の一覧(DataGridView)</summary>
    Protected dgv As DataGridView

    '''-------------------------------------------------------------------
    '''<summary>
    '''  一覧(DataGridView)を消去し、行数を設定する</summary>
    '''<param name="dgv一覧">対象の一覧</param>
    '''<param name="int行数">消去後の行数</param>
    '''<param name="int行高さ">各行の高さ。-1 なら 一覧１行高さ</param>
    '''-------------------------------------------------------------------
    Protected Sub 一覧クリア(ByVal dgv一覧 As DataGridView, ByVal int行数 As Integer, Optional ByVal int行高さ As Integer = -1)
        ' All rows are removed, then int行数 empty rows are added one at a time. The height rule is
        ' the same as in the Sheet overload: -1 uses 一覧１行高さ, and 0 leaves the default height.
        dgv一覧.Rows.Clear()
        If int行高さ < 0 Then int行高さ = 一覧１行高さ
        For intRow As Integer = 0 To int行数 - 1
            dgv一覧.Rows.Add()
            If int行高さ > 0 Then dgv一覧.Rows(intRow).Height = int行高さ
        Next
    End Sub

End Class
