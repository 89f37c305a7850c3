Option Explicit On

''' <summary>
''' 利用者と、その権限。設定ファイルの [User] セクションから読む。
''' </summary>
Public Class Cユーザー情報

    Public ユーザーID As String = String.Empty
    Public パスワード As String = String.Empty
    ''' <summary>担当の区分("0"/"00" は全体)</summary>
    Public ユーザー区分2 As String = String.Empty
    Public IsＤＢ更新可 As Boolean = False
    Public Is情報参照制限あり As Boolean = False
    Public Is管理情報更新可 As Boolean = False
    ''' <summary>PDF の保存先(gActSaveDir から入る)</summary>
    Public PDF保存Dir As String = String.Empty

    ''' <summary>
    ''' Every field is read from the User section of objIni once, here, so later changes to the
    ''' settings are not seen by this object; PDF保存Dir is not set here and stays empty until
    ''' assigned elsewhere.
    ''' </summary>
    Public Sub New(ByVal objIni As CIni情報)
        ユーザーID = objIni.値("User", "ユーザーID")
        パスワード = objIni.値("User", "パスワード")
        ユーザー区分2 = objIni.値("User", "ユーザー区分2")
        ' Each permission flag is True only when its entry is exactly "1"; "0", an empty value or
        ' any other text gives False.
        IsＤＢ更新可 = (objIni.値("User", "DB更新可") = "1")
        Is情報参照制限あり = (objIni.値("User", "情報参照制限") = "1")
        Is管理情報更新可 = (objIni.値("User", "管理情報更新可") = "1")
    End Sub

End Class
