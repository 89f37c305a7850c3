''' <summary>
''' 数字入力用テキストボックス。キー入力は数字と制御文字(BackSpace等)のみ受け付ける。
''' </summary>
Public Class TextBoxNumber
    Inherits System.Windows.Forms.TextBox

    Public Sub New()
        Me.ImeMode = System.Windows.Forms.ImeMode.Disable
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Any non-control character outside 0–9 is marked Handled and never reaches the text.
        ' Full-width digits fall outside this range, so they are rejected too.
        If Not Char.IsControl(e.KeyChar) AndAlso (e.KeyChar < "0"c OrElse e.KeyChar > "9"c) Then
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

End Class
