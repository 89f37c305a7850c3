Option Explicit On

''' <summary>
''' 閲覧ログ(E_SENLOG: 申出ごと・閲覧者ごと・閲覧日ごとのログイン/ログアウト時刻)を、
''' 申出(E_SENSIN)・閲覧者(E_SENETU)・閲覧範囲(E_SENHAN)と合わせて申出単位で読む。
''' </summary>
Public Class C閲覧ログ管理
    Inherits C管理ベース

    ''' <summary>
    ''' Only 閲覧ログ検索 reads this mode, and it changes only how rows are grouped into 閲覧者情報. The SQL is
    ''' the same in both modes.
    ''' </summary>
    Public Enum 処理モードenum As Integer
        ''' <summary>閲覧者情報は閲覧1回(ログ1行)ごと</summary>
        閲覧ログ = 0
        ''' <summary>閲覧者情報は閲覧者ごと(閲覧日は最初の日)。閲覧者ごとの詳細ログファイルを読むため。</summary>
        閲覧詳細ログ = 1
    End Enum

    ''' <summary>
    ''' One viewing, from one E_SENLOG row, joined with the viewer's name and address from E_SENETU.
    ''' Login and logout times are stored as HHmm and converted to HH:mm.
    ''' </summary>
    Public Structure st閲覧者情報
        Dim 閲覧連番 As String
        Dim 閲覧日 As String
        Dim ログイン時刻 As String
        Dim ログアウト時刻 As String
        Dim 閲覧者氏名 As String
        Dim 閲覧者住所 As String
    End Structure

    ''' <summary>
    ''' 閲覧範囲区分 holds C閲覧申出管理.範囲区分_投票区 or 範囲区分_町丁目. The name comes from a LEFT JOIN on the matching
    ''' view, so a code can come back with no name row behind it.
    ''' </summary>
    Public Structure st閲覧範囲情報
        Dim 閲覧範囲区分 As String
        Dim 閲覧範囲CD As String
        Dim 閲覧範囲名 As String
    End Structure

    ''' <summary>
    ''' One application and all of its log rows. The application fields come through a LEFT JOIN on
    ''' E_SENSIN, so log rows whose application row is absent still form an entry.
    ''' </summary>
    Public Structure st閲覧ログ
        Dim 申請日 As String
        Dim 申請連番 As String
        Dim 申出者氏名 As String
        Dim 申出者住所 As String
        Dim 責任者氏名 As String
        Dim 責任者住所 As String
        Dim 閲覧目的名 As String
        Dim 閲覧事項利用目的 As String
        Dim 閲覧対象者範囲 As String
        Dim 閲覧者情報() As st閲覧者情報
        Dim 閲覧範囲情報() As st閲覧範囲情報

        ''' <summary>
        ''' 閲覧者情報から、閲覧者(氏名と住所)の重複を除いた一覧と、閲覧日の重複を除いた一覧を作る。
        ''' どちらも最初に現れた順。
        ''' </summary>
        Friend Sub 閲覧者情報重複なし(ByRef obj閲覧者() As st閲覧者情報, ByRef obj閲覧日() As st閲覧者情報)
            Dim lst閲覧者 As New List(Of st閲覧者情報)
            Dim lst閲覧日 As New List(Of st閲覧者情報)
            ' Example: rows (A, 0401), (B, 0401), (A, 0402) give 閲覧者 = [A/0401, B/0401] and 閲覧日 =
            ' [A/0401, A/0402]. The day list keeps the whole first record seen for each day.
            For Each st As st閲覧者情報 In 閲覧者情報
                If Not lst閲覧者.Exists(Function(x) x.閲覧者氏名 = st.閲覧者氏名 AndAlso x.閲覧者住所 = st.閲覧者住所) Then lst閲覧者.Add(st)
                If Not lst閲覧日.Exists(Function(x) x.閲覧日 = st.閲覧日) Then lst閲覧日.Add(st)
            Next
            ' Both ByRef arrays are replaced rather than appended to. Entries built by 閲覧ログ検索
            ' always have 閲覧者情報 set, possibly to an empty array.
            obj閲覧者 = lst閲覧者.ToArray
            obj閲覧日 = lst閲覧日.ToArray
        End Sub
    End Structure

    ''' <summary>
    ''' Set this before calling 閲覧ログ検索, because grouping happens while rows are read.
    ''' </summary>
    Friend 処理モード As 処理モードenum = 処理モードenum.閲覧ログ
    Private mstr閲覧日開始 As String = ""
    Private mstr閲覧日終了 As String = ""
    ''' <summary>
    ''' Holds only the result of the latest 閲覧ログ検索, which clears it first.
    ''' </summary>
    Private mlst閲覧ログ As New List(Of st閲覧ログ)

    ''' <summary>最後の 閲覧ログ検索 の閲覧日の範囲(渡されたまま)</summary>
    Friend ReadOnly Property 閲覧日開始 As String
        Get
            Return mstr閲覧日開始
        End Get
    End Property

    Friend ReadOnly Property 閲覧日終了 As String
        Get
            Return mstr閲覧日終了
        End Get
    End Property

    Friend ReadOnly Property 閲覧ログ件数 As Integer
        Get
            Return mlst閲覧ログ.Count
        End Get
    End Property

    ''' <summary>
    ''' Indexes run from 0 to 閲覧ログ件数 - 1, in 申請日, 申請連番 order.
    ''' </summary>
    Default Friend ReadOnly Property Item(ByVal intIndex As Integer) As st閲覧ログ
        Get
            Return mlst閲覧ログ(intIndex)
        End Get
    End Property

    ''' <summary>
    ''' 閲覧日が範囲内(空は上限・下限なし)のログのある申出を、申請日・申請連番の順に読む。
    ''' str申請日 を渡すとその申出(str申請連番)だけ。
    ''' </summary>
    Friend Function 閲覧ログ検索(ByVal str閲覧日開始 As String, ByVal str閲覧日終了 As String,
                             ByVal str申請日 As String, ByVal str申請連番 As String) As Boolean
        ' The range is stored before the query runs, so the properties reflect the request even
        ' when the search fails.
        mstr閲覧日開始 = str閲覧日開始
        mstr閲覧日終了 = str閲覧日終了
        mlst閲覧ログ.Clear()

        ' The always-true condition lets each optional filter be appended with AND, whichever
        ' filters are present.
        Dim strWhere As String = " WHERE 1 = 1"
        Dim values As New List(Of Object)
        If str閲覧日開始 <> "" Then
            strWhere &= " AND l.l_eday >= ?" : values.Add(iClassLibrary.icom_Win.Day_Conv(str閲覧日開始, "S"))
        End If
        If str閲覧日終了 <> "" Then
            strWhere &= " AND l.l_eday <= ?" : values.Add(iClassLibrary.icom_Win.Day_Conv(str閲覧日終了, "S"))
        End If
        If str申請日 <> "" Then
            ' When 申請日 is given, 申請連番 must be numeric, since CInt throws on an empty or
            ' non-numeric string.
            strWhere &= " AND l.l_sday = ? AND l.l_renban = ?"
            values.Add(iClassLibrary.icom_Win.Day_Conv(str申請日, "S")) : values.Add(CInt(str申請連番))
        End If

        ' Ordering by l_sday and l_renban keeps each application's rows adjacent, which the
        ' grouping loop relies on. Within an application, rows are ordered by viewer, then day,
        ' then login time.
        Dim strSql As String = "SELECT l.l_sday, l.l_renban, l.l_erenban, l.l_eday, l.l_stim, l.l_etim, e.e_name, e.e_ad," &
                               " s.s_mna, s.s_mad, s.s_sna, s.s_sad, s.s_mokuteki, s.s_hanni, m.c_data AS 閲覧目的名" &
                               " FROM E_SENLOG AS l" &
                               " LEFT JOIN E_SENSIN AS s ON l.l_sday = s.s_sday AND l.l_renban = s.s_renban" &
                               " LEFT JOIN E_SENETU AS e ON l.l_sday = e.e_sday AND l.l_renban = e.e_renban AND l.l_erenban = e.e_erenban" &
                               " LEFT JOIN vSENCOM_閲覧目的 AS m ON s.s_mokucd = m.c_key" &
                               strWhere & " ORDER BY l.l_sday, l.l_renban, l.l_erenban, l.l_eday, l.l_stim"
        If Not パラメータ付き実行(strSql, mobjRecordSet, mstrエラー内容, values.ToArray) Then Return False

        ' Control-break grouping: st starts with 申請日 = Nothing, so the first row opens a group
        ' without flushing anything.
        Dim st As New st閲覧ログ
        Dim lst閲覧者 As New List(Of st閲覧者情報)
        Do Until mobjRecordSet.EOF
            ' A change in either key ends the previous application. That application is stored,
            ' and a new header is built from the current row.
            If st.申請日 <> 値("l_sday") OrElse st.申請連番 <> 値("l_renban") Then
                If st.申請日 IsNot Nothing Then 閲覧ログ追加(st, lst閲覧者)
                st = New st閲覧ログ With {.申請日 = 値("l_sday"), .申請連番 = 値("l_renban"), .申出者氏名 = 値("s_mna"), .申出者住所 = 値("s_mad"),
                                      .責任者氏名 = 値("s_sna"), .責任者住所 = 値("s_sad"), .閲覧目的名 = 値("閲覧目的名"),
                                      .閲覧事項利用目的 = 値("s_mokuteki"), .閲覧対象者範囲 = 値("s_hanni")}
                ' A fresh list for each application keeps viewers from carrying over between
                ' groups.
                lst閲覧者 = New List(Of st閲覧者情報)
            End If
            Dim str閲覧連番 As String = 値("l_erenban")
            ' In 閲覧詳細ログ mode, repeated 閲覧連番 rows are skipped. Example: viewer 1 has rows on 0401
            ' and 0402. 閲覧ログ mode keeps two entries, while detail mode keeps only the 0401 row,
            ' the first one by sort order.
            If 処理モード = 処理モードenum.閲覧ログ OrElse Not lst閲覧者.Exists(Function(x) x.閲覧連番 = str閲覧連番) Then
                lst閲覧者.Add(New st閲覧者情報 With {.閲覧連番 = str閲覧連番, .閲覧日 = 値("l_eday"),
                                                    .ログイン時刻 = C日付.日付変換(値("l_stim"), "HHmm", "HH:mm"),
                                                    .ログアウト時刻 = C日付.日付変換(値("l_etim"), "HHmm", "HH:mm"),
                                                    .閲覧者氏名 = 値("e_name"), .閲覧者住所 = 値("e_ad")})
            End If
            mobjRecordSet.MoveNext()
        Loop
        mobjRecordSet.Close()
        ' Flushes the last group. With no rows, the list stays empty and the function still
        ' returns True.
        If st.申請日 IsNot Nothing Then 閲覧ログ追加(st, lst閲覧者)

        ' st閲覧ログ is a structure, so each element is copied out, filled and written back. Changing
        ' the copy alone would leave the list unchanged.
        For i As Integer = 0 To mlst閲覧ログ.Count - 1
            Dim stログ As st閲覧ログ = mlst閲覧ログ(i)
            ' On failure, entries before i already have ranges and later ones do not. mstrエラー内容
            ' holds the message.
            If Not 閲覧範囲取得(stログ) Then Return False
            mlst閲覧ログ(i) = stログ
        Next
        Return True
    End Function

    ''' <summary>
    ''' ByVal gives a copy of the structure, so setting 閲覧者情報 here does not touch the caller's st.
    ''' The array is a snapshot of the list at this point.
    ''' </summary>
    Private Sub 閲覧ログ追加(ByVal st As st閲覧ログ, ByVal lst閲覧者 As List(Of st閲覧者情報))
        st.閲覧者情報 = lst閲覧者.ToArray
        mlst閲覧ログ.Add(st)
    End Sub

    ''' <summary>
    ''' Converts null to blank and trims both ends, so key comparisons in the loop use trimmed
    ''' strings.
    ''' </summary>
    Private Function 値(ByVal strField As String) As String
        Return CDB.NullToSpace(mobjRecordSet.Fields(strField).Value).ToString.Trim
    End Function

    Private Function 閲覧範囲取得(ByRef st As st閲覧ログ) As Boolean
        Dim lst As New List(Of st閲覧範囲情報)
        ' Only 閲覧範囲取得 is used, and it does not filter by 行政区CD, so any district code would do
        ' here.
        Dim objAll As New C閲覧申出管理("0")
        ' 投票区 entries come first, then 町丁目, each in code order.
        For Each str区分 As String In {C閲覧申出管理.範囲区分_投票区, C閲覧申出管理.範囲区分_町丁目}
            Dim obj範囲() As C閲覧申出管理.st閲覧範囲 = Nothing
            If Not objAll.閲覧範囲取得(st.申請日, st.申請連番, str区分, obj範囲) Then
                mstrエラー内容 = objAll.エラー内容
                Return False
            End If
            For Each st範囲 As C閲覧申出管理.st閲覧範囲 In obj範囲
                lst.Add(New st閲覧範囲情報 With {.閲覧範囲区分 = str区分, .閲覧範囲CD = st範囲.閲覧範囲CD, .閲覧範囲名 = st範囲.閲覧範囲名})
            Next
        Next
        st.閲覧範囲情報 = lst.ToArray
        Return True
    End Function

End Class
