Option Explicit On

''' <summary>
''' 閲覧の詳細設定(vSENCOM_詳細設定 の c_key ごとの値 c_sb1)。コードは閲覧システム(clsBasePage)と同じ。
''' 表示方法は "0" 表示しない、"1" 表示する、"2" 空白で表示する。
''' </summary>
Public Class C詳細設定管理
    Inherits C管理ベース

    ''' <summary>
    ''' These fields are filled by 詳細設定検索. A field stays empty when the view has no row for its
    ''' code.
    ''' </summary>
    Friend 表示方法_ＤＶ As String = ""
    Friend 表示方法_１１条 As String = ""
    Friend 表示方法_抹消者 As String = ""
    Friend 表示方法_転出者 As String = ""
    Friend ログファイル出力先 As String = ""

    Friend Function 詳細設定検索() As Boolean
        ' c_key is cast to Integer so each row's code can be compared with the clsBasePage
        ' constants.
        If Not データ抽出("SELECT CAST(c_key AS Integer) AS Code, c_sb1 AS Value FROM vSENCOM_詳細設定 ORDER BY c_key", mobjRecordSet) Then Return False
        Do Until mobjRecordSet.EOF
            ' NULL values go through CDB.NullToSpace and are trimmed, so settings are stored as
            ' plain strings.
            Dim str値 As String = CDB.NullToSpace(mobjRecordSet.Fields("Value").Value).ToString.Trim
            ' Codes other than the five listed are ignored. If a code appears more than once, the
            ' later row overwrites the earlier one.
            Select Case CInt(mobjRecordSet.Fields("Code").Value)
                Case clsBasePage.CODE_SETTING_DVの表示
                    表示方法_ＤＶ = str値
                Case clsBasePage.CODE_SETTING_十一条の表示
                    表示方法_１１条 = str値
                Case clsBasePage.CODE_SETTING_抹消者の表示
                    表示方法_抹消者 = str値
                Case clsBasePage.CODE_SETTING_転出者の表示
                    表示方法_転出者 = str値
                Case clsBasePage.CODE_SETTING_ログファイル出力先
                    ログファイル出力先 = str値
            End Select
            mobjRecordSet.MoveNext()
        Loop
        ' The recordset is closed only after a successful read. On a failed query the method
        ' returns False before the loop.
        mobjRecordSet.Close()
        Return True
    End Function

End Class
