' Runs an extraction query and steps through its result rows using the recordset held in
' mobjRecordSet. データ_検索 stores the SQL, logs start and end times in mstr処理時間, runs it through
' データ抽出 and can read a hit count from a named field. Callers then check HasRow or EOF, read
' columns with FieldValue and advance with MoveNext.
Imports ADODB
Imports GrapeCity.Win.ElTabelle

Friend Class 抽出_
    Inherits C管理ベース

    Friend 抽出クエリ As String = ""
    ''' <summary>
    ''' Set to -1 when a count field is requested and overwritten only if the query succeeds, so -1
    ''' afterwards means the count was never read.
    ''' </summary>
    Friend 該当件数 As Integer = 0
    Friend 出力件数 As Integer = 0
    ''' <summary>
    ''' Collects one timestamped line at the start and one at the end of each search.
    ''' </summary>
    Friend mstr処理時間 As String = ""

    ''' <summary>
    ''' Only this check handles a missing recordset; EOF, MoveNext and FieldValue use mobjRecordSet
    ''' directly.
    ''' </summary>
    Friend Function HasRow() As Boolean
        Return (Me.mobjRecordSet IsNot Nothing) AndAlso (Not Me.mobjRecordSet.EOF)
    End Function

    Friend Function EOF() As Boolean
        Return Me.mobjRecordSet.EOF
    End Function

    Friend Sub MoveNext()
        Me.mobjRecordSet.MoveNext()
    End Sub

    Friend Sub MoveFirst()
        Me.mobjRecordSet.MoveFirst()
    End Sub

    ''' <summary>
    ''' Moves to the next row and returns False while a row remained; it returns True only when the
    ''' recordset is already at EOF.
    ''' </summary>
    Friend Function データ取得(ByVal str台帳ＤＢ名 As String) As Boolean

        データ取得 = False
        With Me.mobjRecordSet
            If Not .EOF Then
                .MoveNext()
            Else
                データ取得 = True
            End If
        End With

    End Function

    Friend Function FieldValue(ByVal strField As String) As String

        If Me.mobjRecordSet.Fields(strField).Value Is Nothing Then
            Debug.WriteLine("")
        End If

        ' The value passes through CDB.NullToSpace before trailing spaces are trimmed, so padding
        ' in fixed-width fields is removed.
        Return CDB.NullToSpace(Me.mobjRecordSet.Fields(strField).Value).ToString.TrimEnd()

    End Function

    Private Function データ_検索(ByVal strSql As String, _
                            Optional ByVal str抽出件数Field As String = "") As Boolean

        Dim lngSec As Integer = 0

        Me.抽出クエリ = strSql

        '初期化
        mstrエラー内容 = ""
        mstr処理時間 = ""

        mstr処理時間 = mstr処理時間 & Now.ToString & " データ検索 開始" & vbCrLf

        If str抽出件数Field <> "" Then
            Me.該当件数 = -1
        End If


        データ_検索 = データ抽出(strSql, Me.mobjRecordSet, 240, False)
        ' The count is read from the first row of the result, and only when the query succeeded
        ' and a field name was given.
        If データ_検索 AndAlso str抽出件数Field <> "" Then
            Me.該当件数 = Me.mobjRecordSet.Fields(str抽出件数Field).Value
        End If

        mstr処理時間 = mstr処理時間 & Now.ToString & " データ検索 終了" & vbCrLf

    End Function


    Friend Function _データ検索2(ByVal str台帳ＤＢ名 As String, ByVal str行政区コード As String, ByRef rec As Recordset) As Boolean

        Exit Function

    End Function


End Class
