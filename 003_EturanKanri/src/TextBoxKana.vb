''' <summary>
''' カナ入力用テキストボックス。フォーカスを失う時にひらがなをカタカナに置き換える。
''' </summary>
Public Class TextBoxKana
    Inherits System.Windows.Forms.TextBox

    ''' <summary>
    ''' The box opens with the IME in katakana mode.
    ''' </summary>
    Public Sub New()
        Me.ImeMode = System.Windows.Forms.ImeMode.Katakana
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        ' The method makes one pass over a copy of the characters. Each hiragana moves up by &H60,
        ' so か (304B) becomes カ (30AB). Every other character is kept.
        Dim chrText() As Char = Me.Text.ToCharArray()
        Dim blnChanged As Boolean = False
        For intIdx As Integer = 0 To chrText.Length - 1
            'ぁ(3041)～ゖ(3096) → ァ(30A1)～ヶ(30F6)
            If chrText(intIdx) >= ChrW(&H3041) AndAlso chrText(intIdx) <= ChrW(&H3096) Then
                chrText(intIdx) = ChrW(AscW(chrText(intIdx)) + &H60)
                blnChanged = True
            End If
        Next
        ' Text is reassigned only when at least one character changed. This runs before the base
        ' OnLeave, so Leave handlers see the converted text.
        If blnChanged Then Me.Text = New String(chrText)
        MyBase.OnLeave(e)
    End Sub

End Class
