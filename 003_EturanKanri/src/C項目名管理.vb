Option Explicit On

''' <summary>
''' 項目名(閲覧システムの名称マスタ E_SENCOM。c_hd 50 の行。c_id が管理区分(22 町丁目、23 行政区 など)、
''' c_key・c_skey・c_sskey がキー１～３、c_data・c_sdata・c_ssdata が翻訳１～３、c_sb1 がサブアイテム１)。
''' 管理区分の一覧(項目種別名)は c_id 00 の行。
''' </summary>
Public Class C項目名管理
    Inherits C管理ベース

    ''' <summary>
    ''' c_hd value for this module's rows. 検索 falls back to it when no 詳細 is given, and 項目名登録 always
    ''' uses it.
    ''' </summary>
    Private Const 見出し As String = "50"
    ''' <summary>
    ''' c_id of the rows that list the 管理区分 themselves.
    ''' </summary>
    Private Const 管理区分_項目種別 As String = "00"

    Public Structure st項目名
        Dim 管理区分 As String
        Dim キー１ As String
        Dim キー２ As String
        Dim キー３ As String
        Dim 翻訳１ As String
        Dim 翻訳２ As String
        Dim 翻訳３ As String
        Dim サブアイテム１ As String
    End Structure

    ''' <summary>表名の前に付ける DB 名(台帳DB名 など)。空なら既定の DB。</summary>
    Friend 対象ＤＢ名 As String = ""
    Private mlst項目名 As New List(Of st項目名)

    Friend ReadOnly Property 項目名件数 As Integer
        Get
            Return mlst項目名.Count
        End Get
    End Property

    Default Friend ReadOnly Property 項目名(ByVal intIndex As Integer) As st項目名
        Get
            Return mlst項目名(intIndex)
        End Get
    End Property

    ''' <summary>管理区分の一覧(キー１ が管理区分、翻訳１ がその名前)。</summary>
    Friend Function 項目種別名検索() As Boolean
        ' Categories are ordered by c_key only. With no key filters, every category row is
        ' returned.
        Return 検索(管理区分_項目種別, "", "", "", "", False)
    End Function

    ''' <summary>
    ''' 管理区分(と、空でなければ 管理区分詳細 を c_hd に、キー１～３)で項目名を検索し、キー２・キー１ の順に読む。
    ''' bln担当行政区 なら利用者の担当行政区(全市の利用者は全て)の行だけ。bln予備 は呼出し側が常に False。
    ''' </summary>
    Friend Function 項目名検索(ByVal str管理区分 As String, ByVal str管理区分詳細 As String, ByVal strKey1 As String,
                            ByVal strKey2 As String, ByVal strKey3 As String,
                            Optional ByVal bln担当行政区 As Boolean = False, Optional ByVal bln予備 As Boolean = False) As Boolean
        ' Only users whose ユーザー区分2 contains a non-zero digit are filtered, and their district
        ' replaces any passed strKey2. Values such as "", "0" and "00" mean the user sees all
        ' rows.
        If bln担当行政区 AndAlso gobjユーザー.ユーザー区分2.Trim("0"c).Length > 0 Then strKey2 = gobjユーザー.ユーザー区分2
        Return 検索(str管理区分, str管理区分詳細, strKey1, strKey2, strKey3, True)
    End Function

    Private Function 検索(ByVal str管理区分 As String, ByVal str見出し As String, ByVal strKey1 As String,
                        ByVal strKey2 As String, ByVal strKey3 As String, ByVal blnキー２順 As Boolean) As Boolean
        ' 対象ＤＢ名 is prefixed verbatim to the table name, so it must already carry whatever
        ' separator the database needs.
        Dim strSql As String = "SELECT * FROM " & 対象ＤＢ名 & "E_SENCOM WHERE c_hd = ? AND c_id = ?"
        ' An empty 見出し falls back to "50". The first two parameters match c_hd and c_id in that
        ' order.
        Dim values As New List(Of Object) From {If(str見出し = "", 見出し, str見出し), str管理区分}
        For Each kv As KeyValuePair(Of String, String) In {New KeyValuePair(Of String, String)("c_key", strKey1),
                                                          New KeyValuePair(Of String, String)("c_skey", strKey2),
                                                          New KeyValuePair(Of String, String)("c_sskey", strKey3)}
            ' An empty key adds no condition, so it matches every value in that column.
            If kv.Value <> "" Then
                strSql &= " AND " & kv.Key & " = ?"
                values.Add(kv.Value)
            End If
        Next
        strSql &= If(blnキー２順, " ORDER BY c_skey, c_key", " ORDER BY c_key")
        ' Cleared before the query, so a failure leaves no stale rows.
        mlst項目名.Clear()
        If Not パラメータ付き実行(strSql, mobjRecordSet, mstrエラー内容, values.ToArray) Then Return False
        Do Until mobjRecordSet.EOF
            ' 管理区分 is taken from the argument, not from the c_id column.
            mlst項目名.Add(New st項目名 With {.管理区分 = str管理区分, .キー１ = 値("c_key"), .キー２ = 値("c_skey"), .キー３ = 値("c_sskey"),
                                             .翻訳１ = 値("c_data"), .翻訳２ = 値("c_sdata"), .翻訳３ = 値("c_ssdata"), .サブアイテム１ = 値("c_sb1")})
            mobjRecordSet.MoveNext()
        Loop
        mobjRecordSet.Close()
        Return True
    End Function

    Private Function 値(ByVal strField As String) As String
        ' Only trailing spaces are removed, so leading spaces in keys and names are kept.
        Return CDB.NullToSpace(mobjRecordSet.Fields(strField).Value).ToString.TrimEnd
    End Function

    ''' <summary>
    ''' 管理区分の項目名を、渡した行で置き換える(担当行政区のある利用者は、その行政区の行だけ)。
    ''' 行が無ければ何もしない。
    ''' </summary>
    Friend Function 項目名登録(ByVal stc項目名() As st項目名) As Boolean
        ' An empty or Nothing array succeeds without touching the DB.
        If stc項目名 Is Nothing OrElse stc項目名.Length = 0 Then Return True
        ' Only the first row's 管理区分 decides what gets deleted. Each row is still inserted with its
        ' own 管理区分.
        Dim str管理区分 As String = stc項目名(0).管理区分
        If Not gobjDB.DbBeginTrans() Then
            mstrエラー内容 = gobjDB.エラー内容
            Return False
        End If
        Dim strDelete As String = "DELETE FROM " & 対象ＤＢ名 & "E_SENCOM WHERE c_hd = ? AND c_id = ?"
        Dim values As New List(Of Object) From {見出し, str管理区分}
        ' Follows the same rule as 項目名検索. District users delete only their own c_skey rows, so
        ' other districts' rows survive, while 全市 users replace the whole category.
        If gobjユーザー.ユーザー区分2.Trim("0"c).Length > 0 Then
            strDelete &= " AND c_skey = ?"
            values.Add(gobjユーザー.ユーザー区分2)
        End If
        Dim blnOK As Boolean = パラメータ付き実行(strDelete, Nothing, mstrエラー内容, values.ToArray)
        For Each st As st項目名 In stc項目名
            If Not blnOK Then Exit For
            blnOK = パラメータ付き実行("INSERT INTO " & 対象ＤＢ名 & "E_SENCOM (c_hd, c_id, c_key, c_skey, c_sskey, c_data, c_sdata, c_ssdata, c_sb1)" &
                                     " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?)", Nothing, mstrエラー内容,
                                     見出し, st.管理区分, st.キー１, st.キー２, st.キー３, st.翻訳１, st.翻訳２, st.翻訳３, st.サブアイテム１)
        Next
        ' Any failed delete or insert rolls everything back, so the old rows remain.
        If blnOK Then Return gobjDB.DbCommitTrans()
        gobjDB.DbRollbackTrans()
        Return False
    End Function

End Class
