Option Explicit On

''' <summary>
''' コンボボックスの項目(表示文字列と値)を集め、まとめてコンボに設定する。値は SelectedValue で読める。
''' </summary>
Public Class Cコンボアイテム

    Private ReadOnly mtbl As New DataTable

    Public Sub New()
        mtbl.Columns.Add("表示", GetType(String))
        mtbl.Columns.Add("値", GetType(String))
    End Sub

    Friend Sub アイテム追加(ByVal str表示 As String, ByVal str値 As String)
        mtbl.Rows.Add(str表示, str値)
    End Sub

    ''' <summary>項目が無ければコンボは空のまま(あとで Items に追加できる)。</summary>
    Friend Sub コンボ設定(ByVal objCBO As ComboBox)
        ' DataSource is cleared first because Items cannot be changed while the list is bound to a
        ' data source.
        objCBO.DataSource = Nothing
        objCBO.Items.Clear()
        If mtbl.Rows.Count = 0 Then Return
        objCBO.DisplayMember = "表示"
        objCBO.ValueMember = "値"
        ' The members are set before DataSource, so binding uses the right columns from the start.
        objCBO.DataSource = mtbl
    End Sub

End Class
