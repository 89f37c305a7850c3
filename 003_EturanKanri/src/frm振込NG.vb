''' <summary>
''' 振込ＮＧ画面。個別受付の画面で世帯を検索・表示する。
''' 振込不能の登録の処理はまだ無いため、登録ボタンは使えないままにしている。
''' </summary>
Public Class frm振込NG
    Inherits frm個別受付

    Protected Overrides Sub InitializeControls()
        Me.Text &= "　振込ＮＧ"
        Me.btnAccept.Text = "振込" & vbLf & "ＮＧ"
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        Me.btnAccept.Enabled = False
    End Sub

End Class
