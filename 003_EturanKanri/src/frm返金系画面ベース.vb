''' <summary>
''' 返金系画面(返金対象登録・返金口座登録・返金完了)の基底フォーム。
''' 個別受付の画面を使い、受付系画面ベース.IsFormRepayment が True になることで
''' 返金用の進捗タブと返金口座情報テーブルを使う。
''' </summary>
Public Class frm返金系画面ベース
    Inherits frm個別受付

End Class
