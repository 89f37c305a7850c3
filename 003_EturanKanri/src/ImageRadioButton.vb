''' <summary>
''' 給付方法の選択ボタン。選択中は背景色を強調して表示する。
''' </summary>
Public Class ImageRadioButton
    Inherits System.Windows.Forms.RadioButton

    Public Sub New()
        ' Button appearance draws the radio button as a push-style toggle with centred text.
        Me.Appearance = System.Windows.Forms.Appearance.Button
        Me.TextAlign = ContentAlignment.MiddleCenter
    End Sub

End Class
