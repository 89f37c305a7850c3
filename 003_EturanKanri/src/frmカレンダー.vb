''' <summary>
''' 日付選択ダイアログ。開く前に 選択日付 を設定するとその日を選択して開き、
''' OK で閉じた後の 選択日付 が選ばれた日付となる。
''' </summary>
Public Class frmカレンダー

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 設定が無ければ今日の日付で開く
        Me.選択日付 = Date.Today
    End Sub

    ''' <summary>選択されている日付</summary>
    Public Property 選択日付() As Date
        Get
            Return Me.mclカレンダー.SelectionStart.Date
        End Get
        Set(ByVal value As Date)
            ' カレンダーで扱えない日付は範囲内に収める
            If value < Me.mclカレンダー.MinDate Then value = Me.mclカレンダー.MinDate
            If value > Me.mclカレンダー.MaxDate Then value = Me.mclカレンダー.MaxDate
            Me.mclカレンダー.SetDate(value.Date)
        End Set
    End Property

End Class
