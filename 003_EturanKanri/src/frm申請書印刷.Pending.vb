Option Explicit On

' 申請書印刷が使うが、まだ本体の無いメンバーの宣言。issue 8 が中身を入れる。
Partial Public Class frm申請書印刷

    Private mFontName As String = String.Empty

    ''' <summary>印刷用データベースの 設定 に印刷/プレビュー・帳票名・フォントを書く。</summary>
    Private Sub SetPrintSetting(ByVal pFlg As String, ByVal pPrint As String, ByVal strTitle As String)
        Throw New NotImplementedException("frm申請書印刷.SetPrintSetting (issue 8)")
    End Sub

End Class
