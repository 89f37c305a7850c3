' Declares shared log-file state: a public Boolean, a public string and a private Boolean.
Partial Module mdlメイン

    Public be専用ログファイル As Boolean = False
    Public gstr専用ログファイル As String

    Private bs専用ファイルに書込み中 As Boolean = False

End Module
