''' <summary>
''' 見出し用ラベル。
''' 画面クリア処理(ClearControlOnContainer)は型を完全一致で判定するため、このラベルの文字はクリアされない。
''' </summary>
Public Class LabelNoClear
    Inherits System.Windows.Forms.Label

End Class
