Option Explicit On

''' <summary>
''' 閲覧画面のレイアウト(項目ごとの表示位置・枠・フォント・センタリング。表 レイアウト)と、
''' センタリングの選択肢(表 センタリング)。
''' </summary>
Public Class Cレイアウト管理
    Inherits C管理ベース

    ''' <summary>
    ''' Every field is held as text, so display positions, sizes and the bold flag must be converted
    ''' by the caller. Values pass through CDB.NullToSpace and have trailing spaces trimmed.
    ''' </summary>
    Public Structure stレイアウト
        Dim 項目CD As String
        Dim 項目名 As String
        Dim 表示項目名 As String
        Dim 表示列 As String
        Dim 表示行 As String
        Dim 枠の幅 As String
        Dim 枠の高さ As String
        Dim フォントサイズ As String
        Dim 太字 As String
        Dim フォント名 As String
        Dim センタリング名 As String
    End Structure

    Public Structure stセンタリングデータ
        Dim センタリングCD As String
        Dim センタリング名 As String
    End Structure

    ''' <summary>
    ''' Each list is cleared at the start of its read. It therefore holds only the rows of the last
    ''' read, and it stays empty if that read fails.
    ''' </summary>
    Private mlstレイアウト As New List(Of stレイアウト)
    Private mlstセンタリング As New List(Of stセンタリングデータ)

    Friend ReadOnly Property レイアウト件数 As Integer
        Get
            Return mlstレイアウト.Count
        End Get
    End Property

    ''' <summary>
    ''' intIndex must run from 0 to レイアウト件数 - 1; any other value makes the List throw
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend ReadOnly Property item(ByVal intIndex As Integer) As stレイアウト
        Get
            Return mlstレイアウト(intIndex)
        End Get
    End Property

    Friend ReadOnly Property センタリングデータ件数 As Integer
        Get
            Return mlstセンタリング.Count
        End Get
    End Property

    Friend ReadOnly Property センタリングデータ(ByVal intIndex As Integer) As stセンタリングデータ
        Get
            Return mlstセンタリング(intIndex)
        End Get
    End Property

    ''' <summary>センタリングの選択肢を読む。</summary>
    Friend Function 初期設定() As Boolean
        mlstセンタリング.Clear()
        ' mobjRecordSet is shared with レイアウト検索 and 値, so the two reads must not run at the same
        ' time. Ordering by センタリングCD fixes the order of the choices.
        If Not データ抽出("SELECT センタリングCD, センタリング名 FROM センタリング ORDER BY センタリングCD", mobjRecordSet) Then Return False
        Do Until mobjRecordSet.EOF
            mlstセンタリング.Add(New stセンタリングデータ With {.センタリングCD = 値("センタリングCD"), .センタリング名 = 値("センタリング名")})
            mobjRecordSet.MoveNext()
        Loop
        mobjRecordSet.Close()
        Return True
    End Function

    Friend Function レイアウト検索() As Boolean
        mlstレイアウト.Clear()
        If Not データ抽出("SELECT * FROM レイアウト ORDER BY 項目CD", mobjRecordSet) Then Return False
        Do Until mobjRecordSet.EOF
            mlstレイアウト.Add(New stレイアウト With {.項目CD = 値("項目CD"), .項目名 = 値("項目名"), .表示項目名 = 値("表示項目名"),
                .表示列 = 値("表示列"), .表示行 = 値("表示行"), .枠の幅 = 値("枠の幅"), .枠の高さ = 値("枠の高さ"),
                .フォントサイズ = 値("フォントサイズ"), .太字 = 値("太字"), .フォント名 = 値("フォント名"), .センタリング名 = 値("センタリング名")})
            mobjRecordSet.MoveNext()
        Loop
        mobjRecordSet.Close()
        Return True
    End Function

    ''' <summary>
    ''' Reads the named column of the current row, so it works only while a search loop has
    ''' mobjRecordSet open on a row.
    ''' </summary>
    Private Function 値(ByVal strField As String) As String
        Return CDB.NullToSpace(mobjRecordSet.Fields(strField).Value).ToString.TrimEnd
    End Function

    ''' <summary>項目CD のある行の設定を書く(項目名はそのまま)。</summary>
    Friend Function レイアウト登録(ByVal stレイアウト() As stレイアウト) As Boolean
        ' All UPDATEs share one transaction. The first failing row rolls back every earlier row in
        ' this call, so the table is never left half updated.
        If Not gobjDB.DbBeginTrans() Then
            mstrエラー内容 = gobjDB.エラー内容
            Return False
        End If
        For Each st As stレイアウト In stレイアウト
            ' An entry with no 項目CD cannot name a row, so it is skipped without counting as an
            ' error.
            If String.IsNullOrEmpty(st.項目CD) Then Continue For
            ' The parameters follow the placeholders in order, with 項目CD last for the WHERE. 項目名
            ' is not among them, so it is never changed.
            If Not パラメータ付き実行("UPDATE レイアウト SET 表示項目名 = ?, 表示列 = ?, 表示行 = ?, 枠の幅 = ?, 枠の高さ = ?, フォントサイズ = ?," &
                                   " 太字 = ?, フォント名 = ?, センタリング名 = ? WHERE 項目CD = ?", Nothing, mstrエラー内容,
                                   st.表示項目名, st.表示列, st.表示行, st.枠の幅, st.枠の高さ, st.フォントサイズ, st.太字, st.フォント名,
                                   st.センタリング名, st.項目CD) Then
                gobjDB.DbRollbackTrans()
                Return False
            End If
        Next
        ' An empty array still begins and commits a transaction and returns True.
        If gobjDB.DbCommitTrans() Then Return True
        mstrエラー内容 = gobjDB.エラー内容
        Return False
    End Function

End Class
