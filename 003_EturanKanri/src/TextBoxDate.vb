''' <summary>
''' 日付入力用テキストボックス。
''' フォーカスを失う時(ActionLostFocus)に、日付として読める入力を和暦表記(gy年M月d日)に整える。
''' 「年」「月」で終わる入力は年まで・年月までの表記のままとする(生年月日の部分検索用)。
''' </summary>
Public Class TextBoxDate
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' The IME is disabled, so typed characters reach the box without kana conversion.
    ''' </summary>
    Public Sub New()
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
    End Sub

    ''' <summary>入力された文字を日付表記に整える。日付として読めない入力はそのまま残す。</summary>
    Public Sub ActionLostFocus()
        ' Spaces around the input are ignored, and blank input is left exactly as typed.
        Dim strText As String = Me.Text.Trim
        If strText.Length = 0 Then Exit Sub

        Dim datValue As Date
        ' Text that C日付.TryParse cannot read as a date is left unchanged.
        If C日付.TryParse(strText, datValue) = False Then Exit Sub

        Dim strFormat As String
        ' The last character picks how much of the date is shown: input ending in 年 keeps only the
        ' era year, input ending in 月 keeps the year and month, and anything else gets the full
        ' date.
        Select Case strText(strText.Length - 1)
            Case "年"c
                strFormat = "gy年"
            Case "月"c
                strFormat = "gy年M月"
            Case Else
                strFormat = "gy年M月d日"
        End Select
        Dim strNew As String = C日付.和暦変換(datValue, strFormat)
        ' Text is written only when the conversion gives a non-empty result that differs from the
        ' current text.
        If Not String.IsNullOrEmpty(strNew) AndAlso strNew <> Me.Text Then Me.Text = strNew
    End Sub

    ''' <summary>
    ''' The text is formatted before the base OnLeave runs, so Leave handlers already see the
    ''' formatted value.
    ''' </summary>
    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Me.ActionLostFocus()
        MyBase.OnLeave(e)
    End Sub

End Class
