Option Explicit On

''' <summary>
''' 選挙人台帳(名簿データ)の管理。このファイルには給付金側が使う列挙を置く。残りは C選挙人台帳管理.vb にある。
''' </summary>
Partial Public Class C選挙人台帳管理

    ''' <summary>個人情報.[国籍区分] の値</summary>
    Public Enum 国籍区分enum As Integer
        日本人 = 0
        外国人 = 1
    End Enum

    ''' <summary>名簿データ1人分(給付金側の一括画面は変数として宣言するだけ)</summary>
    Public Structure st選挙人台帳
        Dim 個人番号 As String
    End Structure

End Class
