''' <summary>
''' 返金対象登録画面。個別受付の画面で世帯を検索・表示する。
''' 返金対象の登録の処理はまだ無いため、登録ボタンは使えないままにしている。
''' </summary>
Public Class frm返金対象登録
    Inherits frm返金系画面ベース

    Protected Overrides Sub InitializeControls()
        Me.Text &= "　返金対象登録"
        Me.btnAccept.Text = "返金" & vbLf & "対象"
        Me.SetDeclineControl(False)
        Me.SetRepaymentControl(True)
    End Sub

    Protected Overrides Sub DoSearch_SetControl()
        Me.btnAccept.Enabled = False
    End Sub

End Class
