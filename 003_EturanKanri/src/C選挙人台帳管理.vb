Option Explicit On

''' <summary>
''' 選挙人台帳の管理。選挙人名簿(台帳DB 名簿閲覧_台帳n の E_SENDAI)と登録状況(E_SENJYO)、
''' 給付金側の名簿データ(受給者DB の 個人情報)の検索・更新を行う。
''' </summary>
Partial Public Class C選挙人台帳管理
    Inherits C管理ベース

    ''' <summary>名簿データ一括更新で扱う属性</summary>
    Public Enum 台帳データ検索種別enum As Integer
        種別_ＤＶ = 1
        種別_成年被後見人 = 2
        種別_子育て応援 = 3
    End Enum

    ''' <summary>登録済の名簿1件(E_SENJYO)</summary>
    Public Structure st名簿登録状況
        Dim 連番 As String
        Dim 名簿登録日 As String
    End Structure

    Partial Public Structure st選挙人台帳
        Dim 区コード As String
        Dim 区名 As String
        Dim 投票区 As String
        Dim 投票区名 As String
        Dim 投票区_複数 As String
        Dim 簿冊番号 As String
        Dim 頁番号 As String
        Dim 行番号 As String
        Dim 町丁字名 As String
        Dim 町丁字コード_複数 As String
        Dim 世帯コード As String
        Dim カナ氏名 As String
        Dim 漢字氏名 As String
        Dim 性別 As String
        Dim 性別名 As String
        Dim 生年月日 As String
        Dim 生年月日from As String
        Dim 生年月日to As String
        Dim 続柄名 As String
        Dim 属性 As String
        Dim 現住所１ As String
        Dim 現住所２ As String
        Dim 異動先住所１ As String
        Dim 異動先住所２ As String
        Dim 住基異動日 As String
        Dim 住基異動事由 As String
        Dim 住基異動事由名 As String
        Dim 住基異動事由優先順 As String
        Dim 転出異動日 As String
        Dim 転出異動事由 As String
        Dim 転出異動事由名 As String
        Dim 転出異動事由優先順 As String
        Dim 選管異動日１ As String
        Dim 選管異動事由１ As String
        Dim 選管異動事由１名 As String
        Dim 選管異動事由１優先順 As String
        Dim 選管異動日２ As String
        Dim 選管異動事由２ As String
        Dim 選管異動事由２名 As String
        Dim 選管異動事由２優先順 As String
        ''' <summary>抽出条件。既定(Nothing)は条件なし、"0" は除く、"1" はその人だけ。</summary>
        Dim 抽出条件_DV As String
        Dim 抽出条件_11条 As String
        Dim 抽出条件_抹消者 As String
        Dim 抽出条件_死亡者 As String
        Dim 抽出条件_転出者 As String
        Dim 抽出条件_同一世帯の登録者 As String
        Dim 抽出条件_初めて名簿に載った人 As String
        Dim 表示方法_DV As String
        Dim 表示方法_11条 As String
        Dim 出力件数 As Integer
        Dim 出力開始ページ As Integer
        Dim 出力開始行 As Integer
        Dim デフォルト未設定 As Boolean
        Dim 子育て給付金フラグ As String
        ''' <summary>
        ''' Nullable backing fields tell "not set" apart from False. 選挙人台帳更新 writes only the flags
        ''' that were assigned.
        ''' </summary>
        Private mIsＤＶ As Boolean?
        Private mIs成年被後見人 As Boolean?
        ''' <summary>設定した属性だけを 選挙人台帳更新 が書く。</summary>
        Property IsＤＶ As Boolean
            Get
                ' An unset flag reads as False, so use IsＤＶ設定 to tell an explicit False from no
                ' value.
                Return mIsＤＶ.GetValueOrDefault
            End Get
            Set(value As Boolean)
                mIsＤＶ = value
            End Set
        End Property
        Property Is成年被後見人 As Boolean
            Get
                Return mIs成年被後見人.GetValueOrDefault
            End Get
            Set(value As Boolean)
                mIs成年被後見人 = value
            End Set
        End Property
        Friend ReadOnly Property IsＤＶ設定 As Boolean
            Get
                Return mIsＤＶ.HasValue
            End Get
        End Property
        Friend ReadOnly Property Is成年被後見人設定 As Boolean
            Get
                Return mIs成年被後見人.HasValue
            End Get
        End Property
    End Structure

    ''' <summary>給付金側の名簿データの国籍区分(個人情報.[国籍区分])</summary>
    Friend 国籍区分 As 国籍区分enum = 国籍区分enum.日本人

    ''' <summary>
    ''' This is the number of rows 台帳検索データ取得 may still return. Integer.MaxValue means no limit, and
    ''' only 台帳データ検索 sets a smaller value.
    ''' </summary>
    Private mint残件数 As Integer = Integer.MaxValue
    ''' <summary>
    ''' This flag chooses which column set 台帳検索データ取得 maps: 個人情報 columns when True, E_SENDAI columns
    ''' when False.
    ''' </summary>
    Private mbln給付金名簿 As Boolean

    ''' <summary>台帳DB番号の台帳DB名。表名の前に付ける(例 1 → 名簿閲覧_台帳1.dbo.)。</summary>
    Default Friend ReadOnly Property Item(ByVal int台帳ＤＢ番号 As Integer) As String
        Get
            Return "名簿閲覧_台帳" & int台帳ＤＢ番号.ToString & ".dbo."
        End Get
    End Property

    ''' <summary>状態(0:ＤＶ 1:11条 2:死亡 3:抹消 4:転出)に該当すれば 1 になる SQL の式。</summary>
    Friend Function StateLst(ByVal intState As Integer) As String
        ' intState is cast straight to CIdo.enmState, so the numbering in the summary must match
        ' that enum.
        Return New CIdo(True).SqlField該当有無(CType(intState, CIdo.enmState), "")
    End Function

#Region "選挙人名簿(台帳DB)"
    Private Const SQL_名簿 As String =
        "SELECT d.*, g.c_data AS 区名, tou.c_data AS 投票区名, c.c_data AS 町丁字名, s.c_data AS 性別名, t.c_data AS 続柄名, z.c_data AS 属性名" &
        " FROM @台帳E_SENDAI AS d" &
        " LEFT JOIN vSENCOM_行政区 AS g ON d.d_ku = g.c_key" &
        " LEFT JOIN vSENCOM_投票区 AS tou ON d.d_tou = tou.c_key AND d.d_ku = tou.c_skey" &
        " LEFT JOIN vSENCOM_町丁目 AS c ON d.d_maticd = c.c_key" &
        " LEFT JOIN vSENCOM_性別 AS s ON d.d_sex = s.c_key" &
        " LEFT JOIN vSENCOM_続柄 AS t ON d.d_zokugaracd = t.c_key" &
        " LEFT JOIN vSENCOM_選挙人属性 AS z ON d.d_zok = z.c_key"

    ''' <summary>台帳の並び順で int開始行 件目(1から)から int件数 件を検索する。</summary>
    Friend Function 台帳データ検索(ByVal int台帳ＤＢ番号 As Integer, ByVal int開始行 As Integer, ByVal int件数 As Integer) As Boolean
        ' Paging is done on the client by skipping rows. With int開始行 = 3, the loop runs for i = 2
        ' and 3, moving twice so row 3 is current. A value of 1 or less skips nothing.
        If Not 名簿検索(SQL_名簿.Replace("@台帳", Me(int台帳ＤＢ番号)) & " ORDER BY d.d_ku, d.d_tou, d.d_bo, d.d_pj, d.d_gyo") Then Return False
        For i As Integer = 2 To int開始行
            If mobjRecordSet.EOF Then Exit For
            mobjRecordSet.MoveNext()
        Next
        ' This must come after 名簿検索, which resets the count to unlimited.
        mint残件数 = int件数
        Return True
    End Function

    ''' <summary>行政区(「0」は全市)の名簿を台帳の並び順で検索する。</summary>
    Friend Function 台帳データ検索_名簿(ByVal int台帳ＤＢ番号 As Integer, ByVal str行政区コード As String) As Boolean
        ' Rows with an empty voting district are always excluded.
        Dim strSql As String = SQL_名簿.Replace("@台帳", Me(int台帳ＤＢ番号)) & " WHERE d.d_tou <> ''"
        If str行政区コード = "0" Then
            Return 名簿検索(strSql & " AND d.d_ku <> '' ORDER BY d.d_ku, d.d_tou, d.d_pj, d.d_gyo")
        End If
        ' The ward code is bound to the ? placeholder instead of being concatenated into the SQL.
        Return 名簿検索(strSql & " AND d.d_ku = ? ORDER BY d.d_ku, d.d_tou, d.d_pj, d.d_gyo", str行政区コード)
    End Function

    Private Function 名簿検索(ByVal strSql As String, ByVal ParamArray values() As Object) As Boolean
        ' Both fields are reset so that the state left by an earlier 給付金 search or a page limit
        ' does not change how this result is read.
        mbln給付金名簿 = False
        mint残件数 = Integer.MaxValue
        Return パラメータ付き実行(strSql, mobjRecordSet, mstrエラー内容, values)
    End Function

    ''' <summary>
    ''' 検索した名簿の次の1人を obj選挙人台帳 に入れて False を返す。残りが無ければ True。
    ''' </summary>
    Friend Function 台帳検索データ取得(ByRef obj選挙人台帳 As st選挙人台帳, Optional ByVal bln名簿 As Boolean = False) As Boolean
        ' The return value is reversed: True means nothing was returned (no search, end of rows,
        ' or page limit reached), and False means obj選挙人台帳 holds a person.
        If mobjRecordSet Is Nothing OrElse mobjRecordSet.EOF OrElse mint残件数 <= 0 Then Return True
        ' A fresh structure keeps the previous person's fields from carrying over, and leaves the
        ' ＤＶ and 成年被後見人 flags unset in the 台帳 branch.
        obj選挙人台帳 = New st選挙人台帳
        If mbln給付金名簿 Then
            With obj選挙人台帳
                .個人番号 = 値("個人番号")
                .世帯コード = 値("世帯コード")
                .漢字氏名 = 値("漢字氏名")
                .カナ氏名 = 値("カナ氏名")
                .性別 = 値("性別")
                .性別名 = 値("性別名")
                .生年月日 = 値("生年月日")
                .現住所１ = 値("現住所１")
                .現住所２ = 値("現住所２")
                ' Assigning these properties marks both flags as set, so passing this structure
                ' back to 選挙人台帳更新 rewrites both columns with the values read here.
                .IsＤＶ = (値("ＤＶフラグ") = "1")
                .Is成年被後見人 = (値("成年被後見人フラグ") = "1")
                ' 値 never returns Nothing, so this flag is also written back when the structure is
                ' passed to 選挙人台帳更新.
                .子育て給付金フラグ = 値("子育て給付金フラグ")
            End With
        Else
            With obj選挙人台帳
                .区コード = 値("d_ku")
                .区名 = 値("区名")
                .投票区 = 値("d_tou")
                .投票区名 = 値("投票区名")
                .簿冊番号 = 値("d_bo")
                .頁番号 = 値("d_pj")
                .行番号 = 値("d_gyo")
                .町丁字名 = 値("町丁字名")
                .個人番号 = 値("d_kojin")
                .世帯コード = 値("d_setai")
                .カナ氏名 = 値("d_kana")
                .漢字氏名 = 値("d_kanji")
                .性別 = 値("d_sex")
                .性別名 = 値("性別名")
                .生年月日 = 値("d_bday")
                .続柄名 = 値("続柄名")
                .属性 = 値("属性名")
                .現住所１ = 値("d_gad1")
                .現住所２ = 値("d_gad2")
                .異動先住所１ = 値("d_mad1")
                .異動先住所２ = 値("d_mad2")
                .住基異動日 = 値("d_jmday")
                .住基異動事由 = 値("d_jjiu")
            End With
        End If
        ' Each person advances the cursor and uses up one row of the page limit.
        mobjRecordSet.MoveNext()
        mint残件数 -= 1
        Return False
    End Function

    Private Function 値(ByVal strField As String) As String
        ' Only trailing spaces are removed. Leading characters are kept.
        Return CDB.NullToSpace(mobjRecordSet.Fields(strField).Value).ToString.TrimEnd
    End Function

    ''' <summary>登録済(削除していない)名簿の一覧。新しい登録日が先。</summary>
    Friend Function 名簿登録状況取得(ByRef arr_st名簿登録状況() As st名簿登録状況) As Boolean
        Dim rs As ADODB.Recordset = Nothing
        Dim lst As New List(Of st名簿登録状況)
        ' A NULL j_del counts as not deleted. Rows with the same registration date are ordered by
        ' the larger 連番 first.
        If Not パラメータ付き実行("SELECT j_renban, j_tday FROM E_SENJYO WHERE (j_del <> '1' OR j_del IS NULL) ORDER BY j_tday DESC, j_renban DESC", rs, mstrエラー内容) Then Return False
        Do Until rs.EOF
            lst.Add(New st名簿登録状況 With {.連番 = CDB.NullToSpace(rs.Fields("j_renban").Value).ToString.Trim,
                                          .名簿登録日 = CDB.NullToSpace(rs.Fields("j_tday").Value).ToString.Trim})
            rs.MoveNext()
        Loop
        rs.Close()
        arr_st名簿登録状況 = lst.ToArray
        Return True
    End Function

    Friend Function 名簿登録日変更(ByVal str連番 As String, ByVal str名簿登録日 As String) As Boolean
        ' Parameters follow the order of the ? marks: the converted date, then 連番. CInt throws if
        ' 連番 is not numeric.
        Return パラメータ付き実行("UPDATE E_SENJYO SET j_tday = ? WHERE j_renban = ?", Nothing, mstrエラー内容,
                                 iClassLibrary.icom_Win.Day_Conv(str名簿登録日, "S"), CInt(str連番))
    End Function

    ''' <summary>登録済の名簿を削除済にする(一覧・閲覧の対象から外れる)。</summary>
    Friend Function 登録済台帳ＤＢ削除(ByVal str連番 As String) As Boolean
        ' This is a soft delete: the row stays in the table, and 名簿登録状況取得 skips it through its
        ' j_del filter.
        Return パラメータ付き実行("UPDATE E_SENJYO SET j_del = '1' WHERE j_renban = ?", Nothing, mstrエラー内容, CInt(str連番))
    End Function
#End Region

#Region "給付金側の名簿データ(個人情報)"
    Private Function SQL_個人情報() As String
        ' This is built at call time because the table names come from gobjDBRelate. The single ?
        ' is the 国籍区分, so it is always the first parameter.
        Return "SELECT p.*, s.[翻訳１] AS 性別名 FROM " & gobjDBRelate.TableRecipient("個人情報") & " AS p" &
               " LEFT JOIN " & gobjDBRelate.TableAccept("v項目名_性別") & " AS s ON p.[性別] = s.[キー１]" &
               " WHERE p.[国籍区分] = ?"
    End Function

    Friend Function 台帳データ検索_個人番号指定(ByVal str個人番号配列() As String) As Boolean
        ' 国籍区分 comes first because its ? appears before the IN list. CLng throws for a 個人番号 that
        ' is not numeric.
        Dim values As New List(Of Object) From {CInt(国籍区分)}
        For Each str As String In str個人番号配列
            values.Add(CLng(str))
        Next
        ' This makes one ? per 個人番号, not counting 国籍区分. Three numbers give "?,?,?".
        Dim strIn As String = String.Join(",", Enumerable.Repeat("?", values.Count - 1))
        ' An empty array gives IN (NULL), which matches no row and avoids the invalid "IN ()".
        If values.Count = 1 Then strIn = "NULL"
        Return 給付金名簿検索(SQL_個人情報() & " AND p.[個人番号] IN (" & strIn & ") ORDER BY p.[個人番号]", values.ToArray)
    End Function

    Friend Function 台帳データ検索_種別指定(ByVal enm種別 As 台帳データ検索種別enum) As Boolean
        Dim strWhere As String
        Select Case enm種別
            Case 台帳データ検索種別enum.種別_ＤＶ
                strWhere = "p.[ＤＶフラグ] = '1'"
            Case 台帳データ検索種別enum.種別_成年被後見人
                strWhere = "p.[成年被後見人フラグ] = '1'"
            Case Else
                ' Case Else covers 種別_子育て応援 and any other value, selecting 子育て給付金フラグ values '1'
                ' and '2'.
                strWhere = "p.[子育て給付金フラグ] IN ('1','2')"
        End Select
        Return 給付金名簿検索(SQL_個人情報() & " AND " & strWhere & " ORDER BY p.[個人番号]", CInt(国籍区分))
    End Function

    Private Function 給付金名簿検索(ByVal strSql As String, ByVal ParamArray values() As Object) As Boolean
        ' The flag and limit are changed only after the query succeeds.
        If Not パラメータ付き実行(strSql, mobjRecordSet, mstrエラー内容, values) Then Return False
        mbln給付金名簿 = True
        mint残件数 = Integer.MaxValue
        Return True
    End Function

    ''' <summary>設定された属性(ＤＶ・成年被後見人・子育て給付金)を個人情報に書く。</summary>
    Friend Function 選挙人台帳更新(ByVal obj選挙人台帳 As st選挙人台帳) As Boolean
        Dim lstSet As New List(Of String)
        Dim values As New List(Of Object)
        If obj選挙人台帳.IsＤＶ設定 Then
            lstSet.Add("[ＤＶフラグ] = ?") : values.Add(If(obj選挙人台帳.IsＤＶ, "1", "0"))
        End If
        If obj選挙人台帳.Is成年被後見人設定 Then
            lstSet.Add("[成年被後見人フラグ] = ?") : values.Add(If(obj選挙人台帳.Is成年被後見人, "1", "0"))
        End If
        If obj選挙人台帳.子育て給付金フラグ IsNot Nothing Then
            lstSet.Add("[子育て給付金フラグ] = ?") : values.Add(obj選挙人台帳.子育て給付金フラグ)
        End If
        ' When no attribute was set, no SQL is sent and the update counts as successful.
        If lstSet.Count = 0 Then Return True
        ' The WHERE values are appended after the SET values to match the order of the ? marks. If
        ' only ＤＶ is set, the parameters are ("1" or "0", 個人番号, 国籍区分).
        values.Add(CLng(obj選挙人台帳.個人番号))
        values.Add(CInt(国籍区分))
        Return パラメータ付き実行("UPDATE " & gobjDBRelate.TableRecipient("個人情報") & " SET " & String.Join(", ", lstSet) &
                                 " WHERE [個人番号] = ? AND [国籍区分] = ?", Nothing, mstrエラー内容, values.ToArray)
    End Function
#End Region

End Class
