''' <summary>
''' 画面ボタン。背景画像付きのボタンとしてデザイナから配置される。
''' </summary>
Public Class CustomButton
    Inherits System.Windows.Forms.Button

End Class
