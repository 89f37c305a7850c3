' Runs a query through the inherited ADO recordset and then walks its rows. データ検索 calls the base
' class's データ抽出 and appends timestamps to mstr処理時間. When a count column is named, it reads that
' one value into 該当件数 and drops the recordset. Otherwise the recordset stays open for MoveFirst,
' MoveNext, EOF and FieldValue. mRowNoCurrent holds a 1-based row number that these move methods
' keep in step. EOF, MoveNext, MoveFirst and FieldValue use the recordset without a null check, so
' データ検索 must have succeeded without a count column first.
Option Strict Off
Option Explicit On

Imports ADODB

Public Class C抽出データ
    Inherits C管理ベース
    Private mListFields As List(Of Fields)
    ''' <summary>
    ''' 1-based number of the current row: set to 1 by MoveFirst or by a search that returns rows,
    ''' and raised by one on each MoveNext.
    ''' </summary>
    Protected mRowNoCurrent As Integer

#Region "プロパティー"
    Friend 抽出クエリ As String = ""
    Friend 該当件数 As Integer = 0
    Friend 出力件数 As Integer = 0
    Friend mstr処理時間 As String = ""
#End Region

    ''' <summary>
    ''' データが存在するか？
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function HasRow() As Boolean
        ' ADO sets both EOF and BOF only on an empty recordset, so either one being False means
        ' there is at least one row.
        HasRow = mobjRecordSet IsNot Nothing AndAlso (Not mobjRecordSet.EOF OrElse Not mobjRecordSet.BOF)
    End Function

    ''' <summary>
    ''' 終端に達しているかを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function EOF() As Boolean
        EOF = mobjRecordSet.EOF
    End Function

    ''' <summary>
    ''' 次行へ進める
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub MoveNext()
        mobjRecordSet.MoveNext()
        mRowNoCurrent = mRowNoCurrent + 1
    End Sub

    ''' <summary>
    ''' 最初の行へ移動する
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overridable Sub MoveFirst()
        mobjRecordSet.MoveFirst()
        mRowNoCurrent = 1
    End Sub

    ''' <summary>
    ''' フィールドの値を取得する
    ''' </summary>
    ''' <param name="strField"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function FieldValue(ByVal strField As String) As String
        If mobjRecordSet.Fields(strField).Value Is Nothing Then
            Debug.WriteLine("")
        End If
        ' The value goes through CDB.NullToSpace before ToString, and TrimEnd then strips the
        ' trailing padding of fixed-width columns.
        FieldValue = CDB.NullToSpace(mobjRecordSet.Fields(strField).Value).ToString.TrimEnd
    End Function

    ''' <summary>
    ''' データ検索
    ''' </summary>
    ''' <param name="strSql">抽出クエリー</param>
    ''' <param name="str抽出件数Field">データ件数</param>
    ''' <param name="blnCursor"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function データ検索(ByVal strSql As String, Optional ByVal str抽出件数Field As String = "", Optional ByVal blnCursor As Boolean = False) As Boolean
        Dim lngTimeOut As Integer = 0
        Const lngTime As Integer = 240
        抽出クエリ = strSql
        mstrエラー内容 = ""
        mstr処理時間 = Now.ToString("hh:mm:ss ffff") & " データ検索 開始" & vbCrLf
        mListFields = New List(Of Fields)
        ' -1 marks a count that is pending; it stays -1 if the extraction fails.
        If str抽出件数Field <> "" Then
            該当件数 = -1
        End If
        データ検索 = データ抽出(strSql, mobjRecordSet, lngTime, blnCursor)
        mstr処理時間 = mstr処理時間 & Now.ToString("hh:mm:ss ffff") & " データ抽出" & "" & " 終了" & vbCrLf
        ' In count mode the first row's column holds the total, so the recordset is closed and
        ' released straight after reading it.
        If データ検索 AndAlso str抽出件数Field <> "" Then
            該当件数 = CInt(mobjRecordSet.Fields(str抽出件数Field).Value)
            mobjRecordSet.Close()
            mobjRecordSet = Nothing
        End If
        ' After count mode the recordset is Nothing, so HasRow is False and mRowNoCurrent keeps
        ' its earlier value.
        If HasRow() Then
            mRowNoCurrent = 1
        End If
        mstr処理時間 = mstr処理時間 & Now.ToString("hh:mm:ss ffff") & " データ検索 終了" & vbCrLf
    End Function


End Class
