''' <summary>
''' Checks a typed password against gobjユーザー.パスワード: on OK the trimmed input is rejected with an info
''' message if empty or different, otherwise the dialog returns DialogResult.OK and closes; loading
''' clears the box.
''' </summary>
Public Class frmパスワード入力


    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Dim PWD As String = txtPWD.Text.Trim
        If PWD = String.Empty Then
            メッセージ表示_情報("パスワードを入力してください。", "")
            Exit Sub
        End If

        If PWD <> gobjユーザー.パスワード Then
            メッセージ表示_情報("正しいパスワードを入力してください。", "")
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmパスワード入力_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtPWD.Text = ""
    End Sub
End Class
