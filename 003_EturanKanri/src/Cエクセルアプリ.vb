Option Explicit On

''' <summary>
''' 作成した帳票ファイルを、ファイルの種類に関連付けられたアプリで表示・印刷する。
''' </summary>
Public Class Cエクセルアプリ

    ''' <summary>
    ''' Holds the message of the last failed call and is cleared at the start of each call.
    ''' </summary>
    Friend strエラー情報 As String = ""

    ''' <summary>帳票を開いて表示する。blnWait なら閉じるまで待つ。</summary>
    Friend Function プレビュー(ByVal strファイル As String, ByVal blnWait As Boolean) As Boolean
        ' An empty verb runs the default action registered for the file type, which normally opens
        ' it.
        Return 実行(strファイル, "", blnWait)
    End Function

    ''' <summary>帳票を既定のプリンタに印刷する。blnWait なら印刷の終わりまで待つ。</summary>
    Friend Function 印刷(ByVal strファイル As String, ByVal blnWait As Boolean) As Boolean
        Return 実行(strファイル, "print", blnWait)
    End Function

    Private Function 実行(ByVal strファイル As String, ByVal strVerb As String, ByVal blnWait As Boolean) As Boolean
        strエラー情報 = ""
        Try
            Dim p As Process = Process.Start(New ProcessStartInfo(strファイル) With {.UseShellExecute = True, .Verb = strVerb})
            ' Process.Start can return Nothing when no new process is started, and then nothing
            ' waits, even when blnWait is True.
            If blnWait AndAlso p IsNot Nothing Then p.WaitForExit()
            Return True
        Catch ex As Exception
            strエラー情報 = ex.Message
            Return False
        End Try
    End Function

End Class
