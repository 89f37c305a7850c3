Option Explicit On

''' <summary>
''' 共通の小さな処理。
''' </summary>
Public Module mdlLib

    ''' <summary>
    ''' 画像等を置くサーバーのフォルダに接続する。0 なら接続済み(使える)、それ以外はエラー番号。
    ''' ネットワーク共有への資格情報付き接続はここでは行えないため、フォルダが見えるかどうかで判定する。
    ''' </summary>
    Public Function ConnectSrv(ByVal strPath As String, ByVal strUser As String, ByVal strPassword As String) As Integer
        ' Only checks whether strPath is a folder this process can see. strUser and strPassword
        ' are not used, so the result is 0 or 53.
        Const ERROR_BAD_NETPATH As Integer = 53
        If IO.Directory.Exists(strPath) Then Return 0
        Return ERROR_BAD_NETPATH
    End Function

End Module
