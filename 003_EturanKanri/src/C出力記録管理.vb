Option Explicit On

''' <summary>
''' 名簿・名簿抄本の検索・出力の記録(出力記録)。いつ・誰が・どの画面で・何をしたかと、抽出に使ったクエリを残す。
''' </summary>
Public Class C出力記録管理
    Inherits C管理ベース

    Public Structure st出力記録
        Dim 申請日 As String
        Dim 申請連番 As String
        Dim 出力画面名 As String
        ''' <summary>処理の番号(mdl2019.enmProcess 検索=1 プレビュー=2 ＰＤＦ出力=3)</summary>
        Dim 出力処理CD As String
        Dim 抽出クエリ As String
    End Structure

    ''' <summary>
    ''' Adds one row stamped with the local time and the current user's ID. A Nothing 申請日 or 申請連番 is
    ''' stored as an empty string, while the other fields are passed as they are.
    ''' </summary>
    Friend Function 登録(ByVal st出力記録 As st出力記録) As Boolean
        With st出力記録
            Return パラメータ付き実行("INSERT INTO 出力記録 (出力日時, ユーザーID, 申請日, 申請連番, 出力画面名, 出力処理CD, 抽出クエリ)" &
                                     " VALUES (?, ?, ?, ?, ?, ?, ?)", Nothing, mstrエラー内容,
                                     Now, gobjユーザー.ユーザーID, If(.申請日, ""), If(.申請連番, ""), .出力画面名, .出力処理CD, .抽出クエリ)
        End With
    End Function

End Class
