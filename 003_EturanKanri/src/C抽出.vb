''' <summary>
''' Wraps the ADODB recordset mobjRecordSet so report code can step through query results with EOF,
''' MoveNext and FieldValue. データ検索 stores the SQL, runs it through データ抽出 into mobjRecordSet, and
''' appends timestamped start and end lines to mstr処理時間. When a count field name is given, it sets
''' 該当件数 to -1 first and, on success, reads the count from the current row, then closes the
''' recordset and sets it to Nothing, so navigation needs a further search. FieldValue turns a null
''' value into NullToSpace's result and trims trailing spaces. HasRow is false when the recordset is
''' Nothing or both EOF and BOF are set.
''' </summary>
Public Class C抽出
    Inherits C管理ベース

    Dim mListFields As List(Of ADODB.Fields)
    Friend 抽出クエリ As String = ""
    Friend 該当件数 As Integer = 0
    Friend 出力件数 As Integer = 0
    Friend mstr処理時間 As String = ""
    ''' <summary> リストインデックス </summary>
    Friend intIndexInList As Integer = 0

    Friend Sub ChangeToSaved()
        If mListFields.Count < 1 Then
        Else
            mobjRecordSet.Close()
        End If
    End Sub
    Friend Sub SaveFields()

    End Sub
    Friend Function HasRow() As Boolean
        Return Not (mobjRecordSet Is Nothing OrElse (mobjRecordSet.EOF AndAlso mobjRecordSet.BOF))
    End Function

    Friend Function EOF() As Boolean
        If mobjRecordSet.EOF Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Sub Move(ByVal pNumRecords As Integer)
        mobjRecordSet.Move(pNumRecords)
    End Sub

    Friend Sub MoveNext()
        mobjRecordSet.MoveNext()
    End Sub

    Friend Sub MoveFirst()
        mobjRecordSet.MoveFirst()
    End Sub

    Friend Sub MoveLast()
        mobjRecordSet.MoveLast()
    End Sub

    Friend Function GetFields() As ADODB.Fields
        Return mobjRecordSet.Fields
    End Function

    Friend Function データ取得(ByVal str台帳ＤＢ名 As String) As Boolean
        データ取得 = False

        With mobjRecordSet
            If .EOF = False Then
                .MoveNext()
            Else
                データ取得 = True
            End If
        End With
    End Function
    Friend Function FieldValue(ByVal strField As String) As String
        If mobjRecordSet.Fields(strField).Value Is Nothing Then
            Debug.WriteLine("")
        End If
        Return NullToSpace(mobjRecordSet.Fields(strField).Value).ToString.TrimEnd
    End Function

    Friend Function データ検索(ByVal strSql As String, Optional ByVal str抽出件数Field As String = "", Optional ByVal blnCursor As Boolean = False) As Boolean
        Dim blnRes As Boolean
        Dim lngGakusei As Integer = 0

        抽出クエリ = strSql
        mstrエラー内容 = ""

        mstr処理時間 = ""
        mstr処理時間 += Now.ToString("hh:mm:ss ffff") & " データ検索 開始" & vbCrLf
        mListFields = New List(Of ADODB.Fields)

        '総数を取る処理が必要かどうか()
        If str抽出件数Field <> "" Then
            該当件数 = -1
        End If

        blnRes = データ抽出(strSql, mobjRecordSet, , blnCursor)
        mstr処理時間 += Now.ToString("hh:mm:ss ffff") & " データ抽出 終了" & vbCrLf

        If blnRes AndAlso str抽出件数Field <> "" Then
            該当件数 = CInt(mobjRecordSet.Fields(str抽出件数Field).Value)
            mobjRecordSet.Close()
            mobjRecordSet = Nothing
        End If

        mstr処理時間 += Now.ToString("hh:mm:ss ffff") & " データ検索 終了" & vbCrLf
        Return blnRes

    End Function

    Friend Function _データ検索2(ByVal str台帳ＤＢ名 As String, _
                                ByVal str行政区コード As String, _
                                ByRef rec As ADODB.Recordset) As Boolean

    End Function


End Class
