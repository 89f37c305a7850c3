Option Explicit On

''' <summary>
''' 選挙人名簿の閲覧申出(E_SENSIN)と、その閲覧者(E_SENETU)・閲覧範囲(E_SENHAN)の検索・登録。
''' 日付は yyyyMMdd の文字列で持つ。
''' </summary>
Public Class C閲覧申出管理
    Inherits C管理ベース

    ''' <summary>閲覧範囲区分(E_SENHAN.h_hannikbn)</summary>
    Friend Const 範囲区分_投票区 As String = "1"
    ''' <summary>
    ''' These are the values written to h_hannikbn. 閲覧範囲取得 treats any 区分 other than 範囲区分_投票区 as 町丁目
    ''' when it picks the name view.
    ''' </summary>
    Friend Const 範囲区分_町丁目 As String = "2"

    Public Structure st閲覧範囲
        Dim 閲覧範囲CD As String
        Dim 閲覧範囲名 As String
    End Structure

    Public Structure st閲覧者
        Dim 閲覧連番 As String
        Dim 閲覧者氏名 As String
        Dim 閲覧者住所 As String
    End Structure

    ''' <summary>
    ''' 申請日 plus 申請連番 is the key shared by E_SENSIN, E_SENETU, E_SENHAN and E_SENLOG. When writing,
    ''' Nothing arrays count as empty.
    ''' </summary>
    Public Structure st閲覧申出
        Dim 申請日 As String
        Dim 申請連番 As String
        Dim 行政区CD As String
        Dim 閲覧方法CD As String
        Dim 申出者氏名 As String
        Dim 申出者住所 As String
        Dim 責任者氏名 As String
        Dim 責任者住所 As String
        Dim 閲覧事項利用目的 As String
        Dim 閲覧対象者範囲 As String
        Dim 閲覧者() As st閲覧者
        Dim 閲覧範囲_投票区() As st閲覧範囲
        Dim 閲覧範囲_町丁目() As st閲覧範囲
    End Structure

    ''' <summary>利用者の担当行政区。「0」「00」は全市で、全ての申出が対象。</summary>
    Friend ReadOnly 行政区CD As String
    ''' <summary>
    ''' Holds only the latest 閲覧申出検索 result. It is cleared before the query, so a failed search
    ''' leaves it empty.
    ''' </summary>
    Private mlst閲覧申出 As New List(Of st閲覧申出)

    ''' <summary>
    ''' Nothing becomes an empty string so that Is全市 can call Trim, and an empty code also counts as
    ''' 全市.
    ''' </summary>
    Friend Sub New(ByVal str行政区CD As String)
        行政区CD = If(str行政区CD, String.Empty)
    End Sub

    Private ReadOnly Property Is全市 As Boolean
        Get
            ' Trim removes zeros at both ends. "", "0" and "00" become empty, so the user is 全市.
            ' "03" becomes "3" and "10" becomes "1", so those are not.
            Return 行政区CD.Trim("0"c).Length = 0
        End Get
    End Property

    Friend ReadOnly Property 閲覧申出件数 As Integer
        Get
            Return mlst閲覧申出.Count
        End Get
    End Property

    Default Friend ReadOnly Property Item(ByVal intIndex As Integer) As st閲覧申出
        Get
            Return mlst閲覧申出(intIndex)
        End Get
    End Property

    ''' <summary>
    ''' Returns the same element as the default Item property.
    ''' </summary>
    Friend ReadOnly Property 閲覧申出データ(ByVal intIndex As Integer) As st閲覧申出
        Get
            Return mlst閲覧申出(intIndex)
        End Get
    End Property

    ''' <summary>
    ''' 申請日の範囲(空は上限・下限なし)と申請連番(空は全て)で申出を検索し、閲覧者を付ける。
    ''' bln範囲取得 なら閲覧範囲(投票区・町丁目)も付ける。
    ''' </summary>
    Friend Function 閲覧申出検索(ByVal str申請日開始 As String, ByVal str申請日終了 As String, ByVal str申請連番 As String,
                              ByVal bln範囲取得 As Boolean) As Boolean
        Dim strSql As String = "SELECT * FROM E_SENSIN WHERE 1 = 1"
        Dim values As New List(Of Object)
        If str申請日開始 <> "" Then
            strSql &= " AND s_sday >= ?" : values.Add(iClassLibrary.icom_Win.Day_Conv(str申請日開始, "S"))
        End If
        If str申請日終了 <> "" Then
            strSql &= " AND s_sday <= ?" : values.Add(iClassLibrary.icom_Win.Day_Conv(str申請日終了, "S"))
        End If
        If str申請連番 <> "" Then
            ' CInt throws when 申請連番 is not numeric.
            strSql &= " AND s_renban = ?" : values.Add(CInt(str申請連番))
        End If
        ' District users see only rows whose s_ku equals their untrimmed 行政区CD exactly.
        If Not Is全市 Then
            strSql &= " AND s_ku = ?" : values.Add(行政区CD)
        End If
        mlst閲覧申出.Clear()
        If Not パラメータ付き実行(strSql & " ORDER BY s_sday, s_renban", mobjRecordSet, mstrエラー内容, values.ToArray) Then Return False
        ' All application rows are read and the recordset closed before the detail loop. 閲覧者取得 and
        ' 閲覧範囲取得 reuse mobjRecordSet, which would otherwise be overwritten mid-read.
        Do Until mobjRecordSet.EOF
            Dim st As New st閲覧申出
            st.申請日 = 値("s_sday")
            st.申請連番 = 値("s_renban")
            st.行政区CD = 値("s_ku")
            st.閲覧方法CD = 値("s_houcd")
            st.申出者氏名 = 値("s_mna")
            st.申出者住所 = 値("s_mad")
            st.責任者氏名 = 値("s_sna")
            st.責任者住所 = 値("s_sad")
            st.閲覧事項利用目的 = 値("s_mokuteki")
            st.閲覧対象者範囲 = 値("s_hanni")
            mlst閲覧申出.Add(st)
            mobjRecordSet.MoveNext()
        Loop
        mobjRecordSet.Close()

        ' st閲覧申出 is a structure, so it is copied, filled and written back into the list.
        For i As Integer = 0 To mlst閲覧申出.Count - 1
            Dim st As st閲覧申出 = mlst閲覧申出(i)
            If Not 閲覧者取得(st) Then Return False
            ' The range arrays are always non-Nothing after a search, even when bln範囲取得 is False,
            ' so callers can loop over them.
            st.閲覧範囲_投票区 = New st閲覧範囲() {}
            st.閲覧範囲_町丁目 = New st閲覧範囲() {}
            If bln範囲取得 Then
                If Not 閲覧範囲取得(st.申請日, st.申請連番, 範囲区分_投票区, st.閲覧範囲_投票区) Then Return False
                If Not 閲覧範囲取得(st.申請日, st.申請連番, 範囲区分_町丁目, st.閲覧範囲_町丁目) Then Return False
            End If
            mlst閲覧申出(i) = st
        Next
        Return True
    End Function

    Private Function 値(ByVal strField As String) As String
        Return CDB.NullToSpace(mobjRecordSet.Fields(strField).Value).ToString.Trim
    End Function

    Private Function 閲覧者取得(ByRef st As st閲覧申出) As Boolean
        Dim lst As New List(Of st閲覧者)
        ' Viewers come back in e_erenban order, and 閲覧連番 is kept as a string.
        If Not パラメータ付き実行("SELECT * FROM E_SENETU WHERE e_sday = ? AND e_renban = ? ORDER BY e_erenban",
                              mobjRecordSet, mstrエラー内容, st.申請日, CInt(st.申請連番)) Then Return False
        Do Until mobjRecordSet.EOF
            lst.Add(New st閲覧者 With {.閲覧連番 = 値("e_erenban"), .閲覧者氏名 = 値("e_name"), .閲覧者住所 = 値("e_ad")})
            mobjRecordSet.MoveNext()
        Loop
        mobjRecordSet.Close()
        st.閲覧者 = lst.ToArray
        Return True
    End Function

    ''' <summary>申出の閲覧範囲(区分 1:投票区 2:町丁目)を、名前を付けてコード順に返す。</summary>
    Friend Function 閲覧範囲取得(ByVal str申請日 As String, ByVal str申請連番 As String, ByVal str区分 As String,
                            ByRef obj閲覧範囲() As st閲覧範囲) As Boolean
        ' Only "1" selects the 投票区 view; every other 区分 uses 町丁目.
        Dim strView As String = If(str区分 = 範囲区分_投票区, "vSENCOM_投票区", "vSENCOM_町丁目")
        Dim lst As New List(Of st閲覧範囲)
        ' The LEFT JOIN keeps range codes that have no name row in the view.
        If Not パラメータ付き実行("SELECT h.h_hannicd, v.c_data FROM E_SENHAN AS h LEFT JOIN " & strView & " AS v ON h.h_hannicd = v.c_key" &
                              " WHERE h.h_sday = ? AND h.h_renban = ? AND h.h_hannikbn = ? ORDER BY h.h_hannicd",
                              mobjRecordSet, mstrエラー内容, str申請日, CInt(str申請連番), str区分) Then Return False
        Do Until mobjRecordSet.EOF
            lst.Add(New st閲覧範囲 With {.閲覧範囲CD = 値("h_hannicd"), .閲覧範囲名 = 値("c_data")})
            mobjRecordSet.MoveNext()
        Loop
        mobjRecordSet.Close()
        obj閲覧範囲 = lst.ToArray
        Return True
    End Function

#Region "登録"
    ''' <summary>新しい申出を登録する。申請連番は申請日ごとの次の番号になり、st に入る。</summary>
    Friend Function 閲覧申出登録(ByRef st As st閲覧申出) As Boolean
        Dim rs As ADODB.Recordset = Nothing
        ' The number is one more than the day's maximum. Example: existing numbers 1, 2 and 5 give
        ' 6. With no rows, MAX is null, which becomes 0, so the first number is 1.
        If Not パラメータ付き実行("SELECT MAX(s_renban) AS 最大連番 FROM E_SENSIN WHERE s_sday = ?", rs, mstrエラー内容, st.申請日) Then Return False
        Dim obj As Object = rs.Fields("最大連番").Value
        rs.Close()
        st.申請連番 = (If(obj Is Nothing OrElse IsDBNull(obj), 0, CInt(obj)) + 1).ToString
        ' st is ByRef and 申請連番 is set before writing, so the caller sees the new number even if
        ' the write fails.
        Return 申出書込み(st, False)
    End Function

    Friend Function 閲覧申出更新(ByVal st As st閲覧申出) As Boolean
        ' An update replaces all viewers and ranges, because 申出書込み deletes the details and then
        ' reinserts them.
        Return 申出書込み(st, True)
    End Function

    Friend Function 閲覧申出削除(ByVal str申請日 As String, ByVal str申請連番 As String) As Boolean
        If Not gobjDB.DbBeginTrans() Then
            mstrエラー内容 = gobjDB.エラー内容
            Return False
        End If
        ' The details and the header are deleted in one transaction, and any failure rolls back
        ' both. The return value is the commit result.
        If 申出明細削除(str申請日, str申請連番) AndAlso
           パラメータ付き実行("DELETE FROM E_SENSIN WHERE s_sday = ? AND s_renban = ?", Nothing, mstrエラー内容, str申請日, CInt(str申請連番)) Then
            Return gobjDB.DbCommitTrans()
        End If
        gobjDB.DbRollbackTrans()
        Return False
    End Function

    Private Function 申出明細削除(ByVal str申請日 As String, ByVal str申請連番 As String) As Boolean
        ' AndAlso runs the E_SENHAN delete only if the E_SENETU delete succeeded. This method
        ' opens no transaction of its own, so callers wrap it in one.
        Return パラメータ付き実行("DELETE FROM E_SENETU WHERE e_sday = ? AND e_renban = ?", Nothing, mstrエラー内容, str申請日, CInt(str申請連番)) AndAlso
               パラメータ付き実行("DELETE FROM E_SENHAN WHERE h_sday = ? AND h_renban = ?", Nothing, mstrエラー内容, str申請日, CInt(str申請連番))
    End Function

    Private Function 申出書込み(ByVal st As st閲覧申出, ByVal bln更新 As Boolean) As Boolean
        If Not gobjDB.DbBeginTrans() Then
            mstrエラー内容 = gobjDB.エラー内容
            Return False
        End If
        ' The order matches both statements: eight data columns, then s_sday and s_renban, which
        ' are the WHERE keys for UPDATE and the last two VALUES for INSERT.
        Dim values() As Object = {st.行政区CD, st.閲覧方法CD, st.申出者氏名, st.申出者住所, st.責任者氏名, st.責任者住所,
                                  st.閲覧事項利用目的, st.閲覧対象者範囲, st.申請日, CInt(st.申請連番)}
        Dim blnOK As Boolean
        If bln更新 Then
            blnOK = パラメータ付き実行("UPDATE E_SENSIN SET s_ku = ?, s_houcd = ?, s_mna = ?, s_mad = ?, s_sna = ?, s_sad = ?, s_mokuteki = ?, s_hanni = ?" &
                                     " WHERE s_sday = ? AND s_renban = ?", Nothing, mstrエラー内容, values) AndAlso
                    申出明細削除(st.申請日, st.申請連番)
        Else
            blnOK = パラメータ付き実行("INSERT INTO E_SENSIN (s_ku, s_houcd, s_mna, s_mad, s_sna, s_sad, s_mokuteki, s_hanni, s_sday, s_renban)" &
                                     " VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Nothing, mstrエラー内容, values)
        End If
        Dim i As Integer = 0
        ' A Nothing 閲覧者 becomes an empty array, whose GetUpperBound(0) is -1, so the loop does not
        ' run. Viewers are renumbered from 1 by position, and the 閲覧連番 in st is not written.
        ' Example: three viewers get e_erenban 1, 2 and 3.
        Do While blnOK AndAlso i <= If(st.閲覧者, {}).GetUpperBound(0)
            blnOK = パラメータ付き実行("INSERT INTO E_SENETU (e_sday, e_renban, e_erenban, e_name, e_ad) VALUES (?, ?, ?, ?, ?)", Nothing, mstrエラー内容,
                                     st.申請日, CInt(st.申請連番), i + 1, st.閲覧者(i).閲覧者氏名, st.閲覧者(i).閲覧者住所)
            i += 1
        Loop
        ' Each pair's key is written as h_hannikbn, with 投票区 ranges inserted before 町丁目.
        For Each obj範囲 As KeyValuePair(Of String, st閲覧範囲()) In {New KeyValuePair(Of String, st閲覧範囲())(範囲区分_投票区, st.閲覧範囲_投票区),
                                                                      New KeyValuePair(Of String, st閲覧範囲())(範囲区分_町丁目, st.閲覧範囲_町丁目)}
            For Each st範囲 As st閲覧範囲 In If(obj範囲.Value, {})
                ' After a failure, each inner loop exits at once, so no further inserts run before
                ' the rollback.
                If Not blnOK Then Exit For
                blnOK = パラメータ付き実行("INSERT INTO E_SENHAN (h_sday, h_renban, h_hannikbn, h_hannicd) VALUES (?, ?, ?, ?)", Nothing, mstrエラー内容,
                                         st.申請日, CInt(st.申請連番), obj範囲.Key, st範囲.閲覧範囲CD)
            Next
        Next
        If blnOK Then Return gobjDB.DbCommitTrans()
        gobjDB.DbRollbackTrans()
        Return False
    End Function

    ''' <summary>閲覧ログ(E_SENLOG)がある申出は閲覧済。</summary>
    Friend Function Is閲覧済(ByVal str申請日 As String, ByVal str申請連番 As String) As Boolean
        ' The function returns False both when no log exists and when the query fails. Only
        ' mstrエラー内容 tells the two cases apart.
        Dim rs As ADODB.Recordset = Nothing
        If Not パラメータ付き実行("SELECT COUNT(*) AS 件数 FROM E_SENLOG WHERE l_sday = ? AND l_renban = ?", rs, mstrエラー内容, str申請日, CInt(str申請連番)) Then Return False
        Dim blnRet As Boolean = CInt(rs.Fields("件数").Value) > 0
        rs.Close()
        Return blnRet
    End Function
#End Region

End Class
