Option Explicit On

''' <summary>
''' エラーログ(実行ファイルのフォルダの Log\エラーyyyyMMdd.log、または mdlメイン の専用ログファイル)。
''' </summary>
Public Class エラーメッセージ

    Public Sub WriteErrorMessage(ByVal strMessage As String, ByVal strTitle As String)
        mdlメイン.エラーログ書込み(strMessage, strTitle)
    End Sub

End Class
