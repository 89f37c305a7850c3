Option Explicit On

''' <summary>
''' データ管理クラスの基底。gobjDB で SELECT・更新を行い、失敗の理由を エラー内容 に残す。
''' </summary>
Public Class C管理ベース

    ''' <summary>
    ''' This is the working recordset that subclasses fill through データ抽出 and then walk.
    ''' </summary>
    Protected mobjRecordSet As ADODB.Recordset = Nothing
    ''' <summary>
    ''' The message is set only on failure and never cleared on success, so it can still hold an
    ''' earlier failure's text.
    ''' </summary>
    Protected mstrエラー内容 As String = String.Empty

    Public ReadOnly Property エラー内容 As String
        Get
            Return mstrエラー内容
        End Get
    End Property

    ''' <summary>SELECT 文を実行し、結果を objRecordSet に返す。</summary>
    Public Function データ抽出(ByVal strSql As String, ByRef objRecordSet As ADODB.Recordset,
                           Optional ByVal intCommandTimeout As Integer = 30, Optional ByVal blnCursor As Boolean = False) As Boolean
        ' On success the error text is not touched. On failure the database object's message is
        ' copied so callers can read it from エラー内容.
        If gobjDB.RsSelect(strSql, objRecordSet, intCommandTimeout, blnCursor) Then Return True
        mstrエラー内容 = gobjDB.エラー内容
        Return False
    End Function

    ''' <summary>更新系の SQL 文を実行する。</summary>
    Public Function SQL実行(ByVal strSql As String, ByVal intCommandTimeout As Integer) As Boolean
        ' This follows the same pattern as データ抽出: the database object's message is copied only
        ' when execution fails.
        If gobjDB.DbExecute(strSql, intCommandTimeout) Then Return True
        mstrエラー内容 = gobjDB.エラー内容
        Return False
    End Function

    ''' <summary>文字列リテラル('…'、' は二重にする)。</summary>
    Public Function SqlString(ByVal strValue As String) As String
        If strValue Is Nothing Then strValue = String.Empty
        ' Doubling quotes keeps the value inside one literal: O'K becomes 'O''K'. Nothing becomes
        ' ''.
        Return "'" & strValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>数値。空なら NULL。</summary>
    Public Function SqlNumeric(ByVal strValue As String) As String
        If strValue Is Nothing OrElse strValue.Trim.Length = 0 Then Return "NULL"
        ' The trimmed text is inserted as written, so the caller supplies a valid numeric literal.
        Return strValue.Trim
    End Function

    ''' <summary>文字列リテラル。空白だけなら NULL。blnUnicode なら N'…'。</summary>
    Public Function SqlSpaceToNULL(ByVal strValue As String, Optional ByVal blnUnicode As Boolean = False) As String
        If strValue Is Nothing OrElse strValue.Trim.Length = 0 Then Return "NULL"
        ' With blnUnicode, the N prefix makes the literal an nvarchar literal, for example N'東京'.
        Return If(blnUnicode, "N", "") & SqlString(strValue)
    End Function

    Public Function NullToSpace(ByVal objValue As Object) As Object
        Return CDB.NullToSpace(objValue)
    End Function

    ''' <summary>iClassLibrary(idb_Win)で実行した SQL(idb_Win.MySql)を操作の記録としてログに残す。</summary>
    Public Sub ExecOperateForIClassSql(ByVal intCommandTimeout As Integer)
        エラーログ書込み(iClassLibrary.idb_Win.MySql, "iClassLibrary SQL")
    End Sub

End Class
