' Fills c_skey on e_sencom rows with c_hd '50' and c_id '22', taking d_ku from e_sendai rows whose
' d_maticd equals c_key. Set行政区CD町丁目 first runs a top-1 select to check whether any such row still
' has c_skey '0'. Only then does it run the bulk update, after which it runs 項目名検索 on C項目名管理 for
' the given DB name. Set行政区CD町丁目If handles a single 行政区CD against the view vSENCOM_町丁目 in one IF
' EXISTS batch. Both report errors through the ByRef string.
Option Strict Off
Option Explicit On

Imports iClassLibrary.icom_Win
Imports iClassLibrary.icom_Sys
Friend Class C管理ベース_
    Inherits C管理ベース

    ''' <summary>
    ''' e_sendaiから行政区CDを取得してe_sencomに設定する
    ''' </summary>
    ''' <param name="str台帳ＤＢ名"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function Set行政区CD町丁目(ByVal str台帳ＤＢ名 As String, ByVal str管理区分 As String, _
                                    ByVal str管理区分詳細 As String, ByRef strエラー内容 As String) As Boolean
        Dim obj管理ベース As New C管理ベース
        Dim blnRet As Boolean
        Dim str抽出条件 As String
        str抽出条件 = "select top 1 * from e_sencom where c_hd = '50' AND c_id = '22' AND c_skey = '0'"
        ' The select runs on a separate C管理ベース instance, but it loads this instance's
        ' mobjRecordSet, which is tested for EOF below.
        blnRet = obj管理ベース.データ抽出(str抽出条件, mobjRecordSet, 30, False)
        If blnRet Then
            If Not mobjRecordSet.EOF Then
                str抽出条件 = "update e_sencom set c_skey = d.d_ku from (select distinct d_ku, d_maticd from " & 台帳DB名(1) & "e_sendai where d_ku <> '') as d" &
                              " where e_sencom.c_hd = '50' AND e_sencom.c_id = '22' AND e_sencom.c_skey = '0' AND e_sencom.c_key = d.d_maticd"
                ' The update runs through this instance's SQL実行, so its error text is read from
                ' this instance's エラー内容.
                blnRet = SQL実行(str抽出条件, 30)
                If Not blnRet Then strエラー内容 = エラー内容
            End If
        End If
        mobjRecordSet = Nothing
        Dim obj項目 As New C項目名管理
        Dim str抽出フィールド As String = ""
        Set行政区CD町丁目 = False
        Dim str処理名 As String = "項目名情報の抽出"
        obj項目.対象ＤＢ名 = str台帳ＤＢ名
        If Not obj項目.項目名検索("22", "", "0", "", "", False, False) Then
            strエラー内容 = obj項目.エラー内容
        End If
        ' Error text from the update step and from 項目名検索 both get the same prefix, for example
        ' "項目名情報の抽出(msg)".
        If strエラー内容.Length > 0 Then strエラー内容 = str処理名 & "(" & strエラー内容 & ")"
    End Function

    Friend Function Set行政区CD町丁目If(ByVal p行政区CD As String, ByRef strエラー内容 As String) As Boolean
        Dim obj管理ベース As New C管理ベース
        Dim str抽出クエリ As String = ""
        str抽出クエリ = ""
        str抽出クエリ += "IF EXISTS ("
        str抽出クエリ += " SELECT 1 FROM"
        ' The IF EXISTS guard lets the UPDATE run only when at least one distinct (d_ku, d_maticd)
        ' pair for this ward has no view row with matching c_key and c_skey.
        str抽出クエリ += " (SELECT DISTINCT d_ku, d_maticd FROM " & 台帳DB名(1) & "e_sendai WHERE d_ku = '@行政区CD') as d"
        str抽出クエリ += " WHERE NOT EXISTS ("
        str抽出クエリ += " SELECT 1 from  vSENCOM_町丁目 as c "
        str抽出クエリ += " WHERE c.c_key = d_maticd"
        str抽出クエリ += " AND c.c_skey = d_ku"
        str抽出クエリ += ")"
        str抽出クエリ += ")"
        str抽出クエリ += " UPDATE vSENCOM_町丁目"
        str抽出クエリ += " SET c_skey = d.d_ku"
        str抽出クエリ += " FROM "
        str抽出クエリ += "("
        str抽出クエリ += " SELECT distinct d_ku, d_maticd"
        str抽出クエリ += " FROM " & 台帳DB名(1) & "e_sendai"
        str抽出クエリ += " WHERE d_ku= '@行政区CD'"
        str抽出クエリ += ") as d"
        str抽出クエリ += " WHERE vSENCOM_町丁目.c_key = d.d_maticd"

        ' Both placeholders get the same literal, with single quotes doubled and Nothing turned
        ' into "". For example, A'1 becomes 'A''1' inside the quotes.
        str抽出クエリ = str抽出クエリ.Replace("@行政区CD", If(p行政区CD, "").Replace("'", "''"))
        Dim str処理時間 As String = Now.ToString("hh:mm:ss fff")
        ' The batch runs with a time argument of 180, compared with 30 for the statements in
        ' Set行政区CD町丁目.
        Set行政区CD町丁目If = obj管理ベース.SQL実行(str抽出クエリ, 180)
        If Not Set行政区CD町丁目If Then
            strエラー内容 = obj管理ベース.エラー内容
        End If
        str処理時間 = str処理時間 & " " & Now.ToString("hh:mm:ss fff")
        Debug.WriteLine(str処理時間 & " " & Set行政区CD町丁目If.ToString)

    End Function
End Class
